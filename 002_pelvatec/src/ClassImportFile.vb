' Imports rows from an Excel workbook, a CSV or text file, or an XML file into the database table
' named by TableName, then adds the same rows to the caller's in-memory table DataSet_Table.
' ImportFile asks for a file, picks a reader from the file's extension and hands off to ImportXLS,
' ImportCSV or ImportXML. All three follow one sequence inside a single transaction. For each
' source row, they check that every DataSet_Table column is present, stop if a row with the same
' key values already exists, and otherwise insert the row. After the commit they fill
' DataSet_Table. DataSet_Table's column names must therefore match both the source's headers or
' element names and the database table's columns.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports NpgsqlTypes
Imports pelvatec.DataBaseAccess

''' <summary>
''' Has no fields and keeps no state between calls; the form, status bar, table names and key column
''' names are passed in on every call, and progress is shown in the status bar's first panel.
''' </summary>
Public Class ClassImportFile

    '-----------------------------------------------------------------------------------------------------
    '  機能：エクセルファイルを読み込んで、ＤＢにインポートする
    '  機能：ＣＳＶ/テキスト ファイルを読み込んで、ＤＢにインポートする
    '-----------------------------------------------------------------------------------------------------
    Public Sub ImportFile(ByVal frm As System.Windows.Forms.Form, _
                                        ByVal DataSet_Table As Object, _
                                        ByVal TableName As String, _
                                        ByVal sb As System.Windows.Forms.StatusBar, _
                                        ByVal Key1 As String, _
                                        Optional ByVal Key2 As String = "", _
                                        Optional ByVal Key3 As String = "", _
                                        Optional ByVal Key4 As String = "", _
                                        Optional ByVal Key5 As String = "", _
                                        Optional ByVal FileKind As String = "all")
        ' Key1 is required and names a column that the source and TableName must both have. Key2
        ' to Key5 are used only when non-empty. Cancelling the dialog returns without any change
        ' to the form or status bar.
        Dim ofd As System.Windows.Forms.OpenFileDialog
        Dim InputFilename As String                     ' 入力ファイルフルパス
        Dim openExtension As String                     ' 入力ファイル拡張子

        ofd = New System.Windows.Forms.OpenFileDialog
        ' Pre-fills the dialog with the table name, so the user starts from a file named after the
        ' target table; AddExtension adds the chosen filter's extension when none is typed.
        ofd.FileName = TableName
        ' An unrecognised FileKind falls back to the same list as "all". That list offers csv, txt
        ' and xml but not xls, so the Excel filter is shown only for FileKind "xls".
        Select Case FileKind
            Case "all"  '全てのインポート対象ファイルを対象とする
                ofd.Filter = "ＣＳＶファイル(*.csv)|*.csv|テキストファイル(*.txt)|*.txt|ＸＭＬファイル(*.xml)|*.xml"
            Case "xls"  'エクセルファイルのみ
                ofd.Filter = "エクセルファイル(*.xls)|*.xls"
            Case "csv"  'ＣＳＶファイルのみ
                ofd.Filter = "ＣＳＶファイル(*.csv)|*.csv"
            Case "txt"  'テキストファイルのみ
                ofd.Filter = "テキストファイル(*.txt)|*.txt"
            Case "xml"  'ＸＭＬファイルのみ
                ofd.Filter = "ＸＭＬファイル(*.xml)|*.xml"
            Case Else   '全てのインポート対象ファイルを対象とする
                ofd.Filter = "ＣＳＶファイル(*.csv)|*.csv|テキストファイル(*.txt)|*.txt|ＸＭＬファイル(*.xml)|*.xml"
        End Select
        ofd.AddExtension = True   '拡張子が付かない場合、自動的に追加する
        ' Only Cancel stops here; any other dialog result goes on to import the selected file.
        If ofd.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        InputFilename = ofd.FileName

        ' The Refresh below repaints the status text and wait cursor before the import runs
        ' synchronously on this thread.
        sb.Panels(0).Text = "入力準備中です。しばらくお待ち下さい..."
        frm.Cursor = System.Windows.Forms.Cursors.WaitCursor
        frm.Refresh()

        ' ファイル拡張子（例：xls,csv,txt,xml）
        openExtension = LCase(Right(InputFilename, 3))
        ' The extension is the last three characters, lowercased, so "DATA.CSV" gives "csv". A
        ' name such as "a.xlsx" gives "lsx", which falls to Case Else and is read as CSV, as is
        ' any other unknown extension.
        Select Case openExtension
            Case "xls"  'エクセルファイル
                ImportXLS(InputFilename, DataSet_Table, sb, frm, TableName, Key1, Key2, Key3, Key4, Key5)
            Case "csv", "txt"  'ＣＳＶファイル
                ImportCSV(InputFilename, DataSet_Table, sb, frm, TableName, Key1, Key2, Key3, Key4, Key5)
            Case "xml"  'ＸＭＬファイル
                ImportXML(InputFilename, DataSet_Table, sb, frm, TableName, Key1, Key2, Key3, Key4, Key5)
            Case Else   'その他
                ImportCSV(InputFilename, DataSet_Table, sb, frm, TableName, Key1, Key2, Key3, Key4, Key5)
        End Select

        ' Resets the status panel and cursor once the chosen routine returns; each routine also
        ' resets them on its own exits.
        sb.Panels(0).Text = ""
        frm.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    '-----------------------------------------------------------------------------------------------------
    '  機能：エクセルファイルを読み込んで、ＤＢにインポートする
    '  引数：FullPathFileName : 入力ファイルフルパス
    '  戻値：MsgBox:エラーメッセージ
    '-----------------------------------------------------------------------------------------------------
    Private Sub ImportXLS(ByVal FullPathFileName As String, _
                                            ByVal DataSet_Table As Object, _
                                            ByVal sb As System.Windows.Forms.StatusBar, _
                                            ByVal frm As System.Windows.Forms.Form, _
                                            ByVal TableName As String, _
                                            ByVal Key1 As String, _
                                            Optional ByVal Key2 As String = "", _
                                            Optional ByVal Key3 As String = "", _
                                            Optional ByVal Key4 As String = "", _
                                            Optional ByVal Key5 As String = "")
        ' Opens the workbook through Excel automation only to learn the name of the first
        ' worksheet. It then reads that sheet's rows through the Jet OLE DB provider, and the
        ' first sheet row supplies the column names.
        Dim objE As Object          ' エクセルオブジェクト
        Dim objB As Object          ' エクセルワークブックオブジェクト
        Dim objW As Object          ' エクセルワークシートオブジェクト
        Dim intPos As Integer      'ImportFile文字列検索位置
        Dim i As Integer
        Dim str As String           'フォルダ
        Dim strFile As String       '入力ファイル名

        frm.Cursor = System.Windows.Forms.Cursors.WaitCursor
        sb.Panels(0).Text = "インポート処理中です。しばらくお待ち下さい..."

        ' ファイルパスからファイル名を抽出
        intPos = Len(FullPathFileName)
        ' Scans back from the end to the last backslash. intPos ends at that position, or 0
        ' when there is none. For "C:\data\a.xls" (13 characters) the backslash is at 8, giving
        ' folder "C:\data\" and file "a.xls".
        Do While intPos > 0
            If (Mid(FullPathFileName, intPos, 1) = "\") Then
                Exit Do
            Else
                intPos = intPos - 1
            End If
        Loop
        str = Left(FullPathFileName, intPos)             'フォルダ
        strFile = Right(FullPathFileName, Len(FullPathFileName) - intPos)    '入力ファイル名

        ' エクセル準備
        Dim ImportFileTable As String : ImportFileTable = ""
        Dim Sql As String : Sql = ""
        Dim sqlColumns As String : sqlColumns = ""
        Dim sqlValues As String : sqlValues = ""
        Dim DBAccess As New DataBaseAccess(strConnectionString)
        ' The data source is the workbook file itself; "Excel 8.0" selects the workbook format and
        ' HDR=YES makes the first row field names, which are matched against DataSet_Table's
        ' column names.
        Dim ExcelAccess As New DataBaseAccessText("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FullPathFileName & ";Extended Properties=""Excel 8.0;HDR=YES""")
        
        ' Excel is started hidden, the file is opened and the first worksheet's name is kept. The
        ' Finally clears the sheet and workbook references and calls Quit whenever the application
        ' object was created, whether or not opening succeeded.
        Try
            objE = CreateObject("Excel.Application")
            objE.Application.Visible = False
            objE.workbooks.open(FullPathFileName)
            objB = objE.ActiveWorkbook
            objW = objB.worksheets(1)
            ImportFileTable = objW.name
        Catch ex As Exception
            ' Err.Description carries the text of the caught exception; Exit Sub still runs the
            ' Finally, so Excel is quit before returning.
            MsgBox("エクセルファイルを開けませんでした。インポート処理を中止します。" & vbCrLf & Err.Description, MsgBoxStyle.Exclamation, "エクセルオープンエラー")
            Exit Sub
        Finally
            objW = Nothing
            objB = Nothing
            If Not objE Is Nothing Then objE.quit()
            objE = Nothing
        End Try

        ' クエリー
        Sql = "" : Sql = Sql & "SELECT *"
        ' Jet addresses a worksheet as a table by its name plus "$" in brackets, so sheet "Sheet1"
        ' is read as [Sheet1$].
        Sql = Sql & " FROM [" & ImportFileTable & "$]"
        ExcelAccess.Command.CommandText = Sql

        Try

            ' The source reader stays open for the whole loop while lookups and inserts run on the
            ' separate database connection.
            ExcelAccess.Connection.Open()
            ExcelAccess.DataReader = ExcelAccess.Command.ExecuteReader
            
            DBAccess.Connection.Open()
            ' One transaction covers every insert; setting it on the command makes each later
            ' reader and insert on this command run inside it, so rows reach the database only at
            ' the Commit below.
            DBAccess.Command.Transaction = DBAccess.Connection.BeginTransaction   'トランザクション開始

            ' intPos is reused here as a zero-based row counter. Messages show intPos + 1 as
            ' the one-based row number.
            intPos = 0 : Do While ExcelAccess.DataReader.Read()
                ' Shows the zero-based counter, so the first row is reported as "0 件目".
                sb.Panels(0).Text = FormatNumber(intPos, 0) & " 件目をインポート中です。しばらくお待ち下さい..."

                ' ファイル読込カラムのチェック
                For i = 0 To DataSet_Table.Columns.Count - 1
                    If ExcelAccess.DataReader.Item(DataSet_Table.Columns.Item(i).ColumnName) Is Nothing Then
                        MsgBox("項目 " & DataSet_Table.Columns.Item(i).ColumnName & " がありません。" & vbCrLf & "ファイル形式に不備があります。", MsgBoxStyle.Critical, "ファイル読み込みエラー")
                        sb.Panels(0).Text = ""
                        frm.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                Next i

                ' キー項目の重複は許さない
                DBAccess.Command.Parameters.Clear()
                Sql = "" : Sql = Sql & "SELECT *"
                Sql = Sql & " FROM " & TableName
                Sql = Sql & " WHERE " & Key1 & " = @Key1"
                DBAccess.Command.Parameters.Add("@Key1", NpgsqlTypes.NpgsqlDbType.Unknown).Value = ExcelAccess.DataReader.Item(Key1).ToString
                If Key2 <> "" Then
                    Sql = Sql & "   AND " & Key2 & " = @Key2"
                    DBAccess.Command.Parameters.Add("@Key2", NpgsqlTypes.NpgsqlDbType.Unknown).Value = ExcelAccess.DataReader.Item(Key2).ToString
                End If
                If Key3 <> "" Then
                    Sql = Sql & "   AND " & Key3 & " = @Key3"
                    DBAccess.Command.Parameters.Add("@Key3", NpgsqlTypes.NpgsqlDbType.Unknown).Value = ExcelAccess.DataReader.Item(Key3).ToString
                End If
                If Key4 <> "" Then
                    Sql = Sql & "   AND " & Key4 & " = @Key4"
                    DBAccess.Command.Parameters.Add("@Key4", NpgsqlTypes.NpgsqlDbType.Unknown).Value = ExcelAccess.DataReader.Item(Key4).ToString
                End If
                If Key5 <> "" Then
                    Sql = Sql & "   AND " & Key5 & " = @Key5"
                    DBAccess.Command.Parameters.Add("@Key5", NpgsqlTypes.NpgsqlDbType.Unknown).Value = ExcelAccess.DataReader.Item(Key5).ToString
                End If
                DBAccess.Command.CommandText = Sql
                DBAccess.DataReader = DBAccess.Command.ExecuteReader
                ' Any match stops the whole import and reports the one-based position: the third
                ' row read (intPos 2) is shown as "3番目". The Commit is not reached on this path.
                If DBAccess.DataReader.Read() Then
                    MsgBox(CStr(intPos + 1) & "番目のデータは、すでに登録されています。" & vbCrLf & _
                                vbCrLf & _
                                "インポート処理を中止します。", MsgBoxStyle.Exclamation, "ＤＢ登録済")
                    DBAccess.Close()
                    sb.Panels(0).Text = ""
                    frm.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
                ' Closed before the insert runs on the same command and connection.
                DBAccess.DataReader.Close()

                ' インポート実行
                Sql = ""
                ' The insert is built from DataSet_Table's columns. With columns a, b and c it
                ' reads "INSERT INTO t (a, b, c) VALUES(@p0,@p1,@p2)", where @pi holds column i's
                ' value from the current source row. The last column gets no trailing separator.
                sqlColumns = "INSERT INTO " & TableName & " ("
                sqlValues = " VALUES("
                DBAccess.Command.Parameters.Clear()
                For i = 0 To DataSet_Table.Columns.Count - 1
                    If i <> DataSet_Table.Columns.Count - 1 Then
                        sqlColumns = sqlColumns & DataSet_Table.Columns.Item(i).ColumnName & ", "
                        sqlValues = sqlValues & "@p" & CStr(i) & ","
                    Else
                        sqlColumns = sqlColumns & DataSet_Table.Columns.Item(i).ColumnName & ""
                        sqlValues = sqlValues & "@p" & CStr(i)
                    End If
                    ' ToString turns a DBNull cell into an empty string, so blank cells are
                    ' inserted as "" rather than NULL.
                    DBAccess.Command.Parameters.Add("@p" & CStr(i), NpgsqlTypes.NpgsqlDbType.Unknown).Value = ExcelAccess.DataReader.Item(DataSet_Table.Columns.Item(i).ColumnName).ToString
                Next i
                Sql = sqlColumns & ")" & sqlValues & ")"
                DBAccess.Command.CommandText = Sql
                DBAccess.Command.ExecuteNonQuery()

                intPos = intPos + 1
            Loop

            ' Clearing Transaction after the commit keeps the Catch from rolling back a committed
            ' transaction. A failure in the Fill below is still reported, but the inserted rows
            ' stay in the database.
            DBAccess.Command.Transaction.Commit()    'コミット
            DBAccess.Command.Transaction = Nothing

            ' データセットのテーブル構造定義と制約の定義
            sb.Panels(0).Text = "データセットに書込中です。しばらくお待ち下さい..."
            ' Reads the sheet a second time, through the adapter this time, and adds its rows to
            ' DataSet_Table.
            Sql = "" : Sql = Sql & "SELECT *"
            Sql = Sql & " FROM [" & ImportFileTable & "$]"
            ExcelAccess.DataAdapter.SelectCommand.CommandText = Sql
            ExcelAccess.DataAdapter.Fill(DataSet_Table)

        Catch ex As Exception
            ' Catches failures from opening, reading, lookups, inserts and the Fill; rollback
            ' happens only while a transaction is still attached, that is, before the commit.
            MsgBox("エラーが発生し、ＤＢ登録出来ませんでした。" & vbCrLf & _
                            vbCrLf & _
                            ex.Message, MsgBoxStyle.Exclamation, "ＤＢ登録エラー")
            If Not DBAccess.Command.Transaction Is Nothing Then DBAccess.Command.Transaction.Rollback()
            Exit Sub
        Finally
            ' Runs on every exit from the Try, including the Exit Sub calls inside the loop and in
            ' the Catch, so both connections are closed and the cursor restored.
            DBAccess.Close()
            ExcelAccess.Close()
            sb.Panels(0).Text = ""
            frm.Cursor = System.Windows.Forms.Cursors.Default
        End Try

        ' Reached only when the Try finished without an exception or an early Exit Sub, so the
        ' success message appears only after the commit and fill.
        sb.Panels(0).Text = ""
        frm.Cursor = System.Windows.Forms.Cursors.Default
        MsgBox("ＤＢにインポートしました。", MsgBoxStyle.Information, "インポート完了")

    End Sub

    '-----------------------------------------------------------------------------------------------------
    '  機能：ＣＳＶ/テキストファイルを読み込んで、ＤＢにインポートする
    '  引数：FullPathFileName : 入力ファイルフルパス
    '-----------------------------------------------------------------------------------------------------
    Private Sub ImportCSV(ByVal FullPathFileName As String, _
                                            ByVal DataSet_Table As Object, _
                                            ByVal sb As System.Windows.Forms.StatusBar, _
                                            ByVal frm As System.Windows.Forms.Form, _
                                            ByVal TableName As String, _
                                            ByVal Key1 As String, _
                                            Optional ByVal Key2 As String = "", _
                                            Optional ByVal Key3 As String = "", _
                                            Optional ByVal Key4 As String = "", _
                                            Optional ByVal Key5 As String = "")
        ' Follows the same steps as ImportXLS, with the same row checks, duplicate stop, single
        ' transaction and final fill. The difference is that Jet's text driver treats the folder
        ' as the data source and the file as a table.
        Dim intPos As Integer      'ImportFile文字列検索位置
        Dim i As Integer
        Dim str As String           'フォルダ
        Dim strFile As String       '入力ファイル名

        frm.Cursor = System.Windows.Forms.Cursors.WaitCursor
        sb.Panels(0).Text = "インポート処理中です。しばらくお待ち下さい..."

        ' ファイルパスからファイル名を抽出
        intPos = Len(FullPathFileName)
        Do While intPos > 0
            If Mid(FullPathFileName, intPos, 1) = "\" Then
                Exit Do
            Else
                intPos = intPos - 1
            End If
        Loop
        ' The folder keeps its trailing backslash. "C:\data\a.csv" gives "C:\data\" as the Jet
        ' data source and "a.csv" as the table name. With no backslash, intPos is 0, the folder is
        ' "" and the file name is the whole path.
        str = Left(FullPathFileName, intPos)             'フォルダ
        strFile = Right(FullPathFileName, Len(FullPathFileName) - intPos)    '入力ファイル名

        ' ファイル準備
        Dim Sql As String : Sql = ""
        Dim sqlColumns As String : sqlColumns = ""
        Dim sqlValues As String : sqlValues = ""
        Dim DBAccess As New DataBaseAccess(strConnectionString)
        ' HDR=YES makes the file's first line the column names; FMT=Delimited reads the remaining
        ' lines as delimited fields.
        Dim CsvAccess As New DataBaseAccessText("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & str & ";Extended Properties=""text;HDR=YES;FMT=Delimited""")

        ' クエリー
        Sql = "" : Sql = Sql & "SELECT *"
        ' strFile is used as the table name, in brackets so that a name with a space or hyphen
        ' still parses, so the file is read from the folder given in the connection.
        Sql = Sql & " FROM [" & strFile & "]"
        CsvAccess.Command.CommandText = Sql

        Try
            '入力ファイル読み込み
            CsvAccess.Connection.Open()
            ' Opens the text file as a forward-only reader, consumed row by row while the database
            ' connection is used for lookups and inserts.
            CsvAccess.DataReader = CsvAccess.Command.ExecuteReader

            DBAccess.Connection.Open()
            DBAccess.Command.Transaction = DBAccess.Connection.BeginTransaction   'トランザクション開始

            ' intPos counts rows from zero, the same as in ImportXLS.
            intPos = 0 : Do While CsvAccess.DataReader.Read()
                sb.Panels(0).Text = FormatNumber(intPos, 0) & " 件目をインポート中です。しばらくお待ち下さい..."

                ' ファイル読込カラムのチェック
                For i = 0 To DataSet_Table.Columns.Count - 1
                    ' A row is rejected when any DataSet_Table column name is missing from the
                    ' file's header; header names must match exactly as looked up by this reader.
                    If CsvAccess.DataReader.Item(DataSet_Table.Columns.Item(i).ColumnName) Is Nothing Then
                        MsgBox("項目 " & DataSet_Table.Columns.Item(i).ColumnName & " がありません。" & vbCrLf & "ファイル形式に不備があります。", MsgBoxStyle.Critical, "ファイル読み込みエラー")
                        sb.Panels(0).Text = ""
                        frm.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                Next i

                ' キー項目の重複は許さない
                DBAccess.Command.Parameters.Clear()
                Sql = "" : Sql = Sql & "SELECT *"
                Sql = Sql & " FROM " & TableName
                Sql = Sql & " WHERE " & Key1 & " = @Key1"
                ' Key values come from the file's columns named Key1 to Key5, so each key column
                ' must also appear in the header.
                DBAccess.Command.Parameters.Add("@Key1", NpgsqlTypes.NpgsqlDbType.Unknown).Value = CsvAccess.DataReader.Item(Key1).ToString
                If Key2 <> "" Then
                    Sql = Sql & "   AND " & Key2 & " = @Key2"
                    DBAccess.Command.Parameters.Add("@Key2", NpgsqlTypes.NpgsqlDbType.Unknown).Value = CsvAccess.DataReader.Item(Key2).ToString
                End If
                If Key3 <> "" Then
                    Sql = Sql & "   AND " & Key3 & " = @Key3"
                    DBAccess.Command.Parameters.Add("@Key3", NpgsqlTypes.NpgsqlDbType.Unknown).Value = CsvAccess.DataReader.Item(Key3).ToString
                End If
                If Key4 <> "" Then
                    Sql = Sql & "   AND " & Key4 & " = @Key4"
                    DBAccess.Command.Parameters.Add("@Key4", NpgsqlTypes.NpgsqlDbType.Unknown).Value = CsvAccess.DataReader.Item(Key4).ToString
                End If
                If Key5 <> "" Then
                    Sql = Sql & "   AND " & Key5 & " = @Key5"
                    DBAccess.Command.Parameters.Add("@Key5", NpgsqlTypes.NpgsqlDbType.Unknown).Value = CsvAccess.DataReader.Item(Key5).ToString
                End If
                DBAccess.Command.CommandText = Sql
                DBAccess.DataReader = DBAccess.Command.ExecuteReader
                ' As in ImportXLS, an existing row with the same keys stops the import before the
                ' Commit, and the message gives the one-based row number.
                If DBAccess.DataReader.Read() Then
                    MsgBox(CStr(intPos + 1) & "番目のデータは、すでに登録されています。" & vbCrLf & _
                                vbCrLf & _
                                "インポート処理を中止します。", MsgBoxStyle.Exclamation, "ＤＢ登録済")
                    DBAccess.Close()
                    sb.Panels(0).Text = ""
                    frm.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
                DBAccess.DataReader.Close()

                ' インポート実行
                Sql = ""
                sqlColumns = "INSERT INTO " & TableName & " ("
                sqlValues = " VALUES("
                DBAccess.Command.Parameters.Clear()
                For i = 0 To DataSet_Table.Columns.Count - 1
                    If i <> DataSet_Table.Columns.Count - 1 Then
                        sqlColumns = sqlColumns & DataSet_Table.Columns.Item(i).ColumnName & ", "
                        sqlValues = sqlValues & "@p" & CStr(i) & ","
                    Else
                        sqlColumns = sqlColumns & DataSet_Table.Columns.Item(i).ColumnName & ""
                        sqlValues = sqlValues & "@p" & CStr(i)
                    End If
                    ' Values are taken by column name, so the file's column order does not need to
                    ' match DataSet_Table's.
                    DBAccess.Command.Parameters.Add("@p" & CStr(i), NpgsqlTypes.NpgsqlDbType.Unknown).Value = CsvAccess.DataReader.Item(DataSet_Table.Columns.Item(i).ColumnName).ToString
                Next i
                Sql = sqlColumns & ")" & sqlValues & ")"
                DBAccess.Command.CommandText = Sql
                DBAccess.Command.ExecuteNonQuery()

                intPos = intPos + 1
            Loop

            ' After this point a failure in the refill below no longer undoes the inserted rows,
            ' since Transaction is cleared.
            DBAccess.Command.Transaction.Commit()    'コミット
            DBAccess.Command.Transaction = Nothing

            ' データセットのテーブル構造定義と制約の定義
            sb.Panels(0).Text = "データセットに書込中です。しばらくお待ち下さい..."
            Sql = "" : Sql = Sql & "SELECT *"
            Sql = Sql & " FROM [" & strFile & "]"
            CsvAccess.DataAdapter.SelectCommand.CommandText = Sql
            ' The file is read a second time to add the imported rows to DataSet_Table.
            CsvAccess.DataAdapter.Fill(DataSet_Table)

        Catch ex As Exception
            MsgBox("エラーが発生し、ＤＢ登録出来ませんでした。" & vbCrLf & _
                            vbCrLf & _
                            ex.Message, MsgBoxStyle.Exclamation, "ＤＢ登録エラー")
            If Not DBAccess.Command.Transaction Is Nothing Then DBAccess.Command.Transaction.Rollback()
            Exit Sub
        Finally
            DBAccess.Close()
            CsvAccess.Close()
            sb.Panels(0).Text = ""
            frm.Cursor = System.Windows.Forms.Cursors.Default
        End Try

        sb.Panels(0).Text = ""
        frm.Cursor = System.Windows.Forms.Cursors.Default
        MsgBox("ＤＢにインポートしました。", MsgBoxStyle.Information, "インポート完了")

    End Sub

    '-----------------------------------------------------------------------------------------------------
    '  機能：ＸＭＬファイルを読み込んで、ＤＢにインポートする
    '  引数：FullPathFileName : 入力ファイルフルパス
    '-----------------------------------------------------------------------------------------------------
    Private Sub ImportXML(ByVal FullPathFileName As String, _
                                            ByVal DataSet_Table As Object, _
                                            ByVal sb As System.Windows.Forms.StatusBar, _
                                            ByVal frm As System.Windows.Forms.Form, _
                                            ByVal TableName As String, _
                                            ByVal Key1 As String, _
                                            Optional ByVal Key2 As String = "", _
                                            Optional ByVal Key3 As String = "", _
                                            Optional ByVal Key4 As String = "", _
                                            Optional ByVal Key5 As String = "")
        ' Loads the whole file as a document and treats each element named TableName as one row.
        ' That element's child elements, named after DataSet_Table's columns, hold the field
        ' values. Unlike the other readers, it builds DataSet_Table's rows itself rather than
        ' through an adapter.
        Dim xdm As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        Dim xel As System.Xml.XmlElement
        Dim xln As System.Xml.XmlNodeList
        Dim i, j As Integer

        ' QUERY用Commandオブジェクト作成
        Dim Sql As String : Sql = ""
        Dim sqlColumns As String : sqlColumns = ""
        Dim sqlValues As String : sqlValues = ""
        Dim DBAccess As New DataBaseAccess(strConnectionString)

        ' XML読み込み
        xdm.XmlResolver = Nothing
        ' With XmlResolver set to Nothing above, Load does not fetch external resources such as
        ' DTDs referenced by the file. A file that is not well-formed is rejected here before any
        ' connection is opened.
        Try
            xdm.Load(FullPathFileName)
        Catch ex As Exception
            MsgBox("ファイルを読み込めません。" & vbCrLf & _
                            "ファイル形式に不備がある可能性があります。", MsgBoxStyle.Critical, "ファイル読み込みエラー")
            Exit Sub
        End Try
        ' GetElementsByTagName matches at any depth in document order, so TableName "item" picks
        ' up every <item> element, nested ones included, and each becomes one row.
        xln = xdm.GetElementsByTagName(TableName)
        xel = xln.Item(0)

        '項目数検索
        If (xln Is Nothing Or xln.Count <= 0) Then
            MsgBox("ファイルを読み込めません。" & vbCrLf & _
                            "ファイル形式に不備がある可能性があります。", MsgBoxStyle.Critical, "ファイル読み込みエラー")
            Exit Sub
        End If

        frm.Cursor = System.Windows.Forms.Cursors.WaitCursor
        sb.Panels(0).Text = "インポート処理中です。しばらくお待ち下さい..."

        Try
            DBAccess.Connection.Open()
            ' As in the other readers, one transaction covers all inserts and is committed only
            ' after the last element.
            DBAccess.Command.Transaction = DBAccess.Connection.BeginTransaction   'トランザクション開始

            For i = 0 To xln.Count - 1
                xel = xln.Item(i)
                ' Shows the zero-based index against the total, so the first of ten rows reads "0
                ' / 10".
                sb.Panels(0).Text = FormatNumber(i, 0) & " / " & FormatNumber(xln.Count, 0) & " をインポート中です。しばらくお待ち下さい..."

                ' ファイル読込カラムのチェック
                For j = 0 To DataSet_Table.Columns.Count - 1
                    ' Item(name) returns the first child element with that name, or Nothing when
                    ' there is none, so any row lacking a column's element stops the import. Extra
                    ' child elements are ignored.
                    If xel.Item(DataSet_Table.Columns.Item(j).ColumnName) Is Nothing Then
                        MsgBox("項目 " & DataSet_Table.Columns.Item(j).ColumnName & " がありません。" & vbCrLf & "ファイル形式に不備があります。", MsgBoxStyle.Critical, "ファイル読み込みエラー")
                        sb.Panels(0).Text = ""
                        frm.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                Next j

                ' キー項目の重複は許さない
                DBAccess.Command.Parameters.Clear()
                Sql = "" : Sql = Sql & "SELECT *"
                Sql = Sql & " FROM " & TableName
                Sql = Sql & " WHERE " & Key1 & " = @Key1"
                ' InnerText joins all text inside the child element, including text in nested
                ' elements; an empty element gives "".
                DBAccess.Command.Parameters.Add("@Key1", NpgsqlTypes.NpgsqlDbType.Unknown).Value = xel.Item(Key1).InnerText
                If Key2 <> "" Then
                    Sql = Sql & "   AND " & Key2 & " = @Key2"
                    DBAccess.Command.Parameters.Add("@Key2", NpgsqlTypes.NpgsqlDbType.Unknown).Value = xel.Item(Key2).InnerText
                End If
                If Key3 <> "" Then
                    Sql = Sql & "   AND " & Key3 & " = @Key3"
                    DBAccess.Command.Parameters.Add("@Key3", NpgsqlTypes.NpgsqlDbType.Unknown).Value = xel.Item(Key3).InnerText
                End If
                If Key4 <> "" Then
                    Sql = Sql & "   AND " & Key4 & " = @Key4"
                    DBAccess.Command.Parameters.Add("@Key4", NpgsqlTypes.NpgsqlDbType.Unknown).Value = xel.Item(Key4).InnerText
                End If
                If Key5 <> "" Then
                    Sql = Sql & "   AND " & Key5 & " = @Key5"
                    DBAccess.Command.Parameters.Add("@Key5", NpgsqlTypes.NpgsqlDbType.Unknown).Value = xel.Item(Key5).InnerText
                End If
                DBAccess.Command.CommandText = Sql
                DBAccess.DataReader = DBAccess.Command.ExecuteReader
                ' Reported with i + 1, so the first element is "1番目".
                If DBAccess.DataReader.Read() Then
                    MsgBox(CStr(i + 1) & "番目のデータは、すでに登録されています。" & vbCrLf & _
                                vbCrLf & _
                                "インポート処理を中止します。", MsgBoxStyle.Exclamation, "ＤＢ登録済")
                    DBAccess.Close()
                    sb.Panels(0).Text = ""
                    frm.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
                DBAccess.DataReader.Close()

                ' インポート実行
                Sql = ""
                sqlColumns = "INSERT INTO " & TableName & " ("
                sqlValues = " VALUES("
                DBAccess.Command.Parameters.Clear()
                For j = 0 To DataSet_Table.Columns.Count - 1
                    If j <> DataSet_Table.Columns.Count - 1 Then
                        sqlColumns = sqlColumns & DataSet_Table.Columns.Item(j).ColumnName & ", "
                        sqlValues = sqlValues & "@p" & CStr(j) & ","
                    Else
                        sqlColumns = sqlColumns & DataSet_Table.Columns.Item(j).ColumnName & ""
                        sqlValues = sqlValues & "@p" & CStr(j)
                    End If
                    ' A repeated child element contributes only its first occurrence, since Item
                    ' returns the first match.
                    DBAccess.Command.Parameters.Add("@p" & CStr(j), NpgsqlTypes.NpgsqlDbType.Unknown).Value = xel.Item(DataSet_Table.Columns.Item(j).ColumnName).InnerText
                Next j
                Sql = sqlColumns & ")" & sqlValues & ")"
                DBAccess.Command.CommandText = Sql
                DBAccess.Command.ExecuteNonQuery()
            Next i

            ' Clearing Transaction means a failure while building DataSet_Table below leaves the
            ' committed rows in the database and only shows the error.
            DBAccess.Command.Transaction.Commit()    'コミット
            DBAccess.Command.Transaction = Nothing

            ' データセットのテーブル構造定義と制約の定義
            For i = 0 To xln.Count - 1
                xel = xln.Item(i)
                sb.Panels(0).Text = "データセットに書込中です。しばらくお待ち下さい..."

                ' Late bound on DataSet_Table; each row is created from that table's schema and
                ' added to it only after all of its columns are set.
                Dim NewRow = DataSet_Table.NewRow
                For j = 0 To DataSet_Table.Columns.Count - 1
                    NewRow.Item(j) = xel.Item(DataSet_Table.Columns.Item(j).ColumnName).InnerText
                Next j
                DataSet_Table.Rows.Add(NewRow)
            Next i

        Catch ex As Exception
            MsgBox("エラーが発生し、ＤＢ登録出来ませんでした。" & vbCrLf & _
                            vbCrLf & _
                            ex.Message, MsgBoxStyle.Exclamation, "ＤＢ登録エラー")
            ' Rolls back only when the failure happened before the commit, while Transaction is
            ' still set.
            If Not DBAccess.Command.Transaction Is Nothing Then DBAccess.Command.Transaction.Rollback()
            Exit Sub
        Finally
            DBAccess.Close()
            sb.Panels(0).Text = ""
            frm.Cursor = System.Windows.Forms.Cursors.Default
        End Try

        sb.Panels(0).Text = ""
        frm.Cursor = System.Windows.Forms.Cursors.Default
        MsgBox("ＤＢにインポートしました。", MsgBoxStyle.Information, "インポート完了")

    End Sub
End Class
