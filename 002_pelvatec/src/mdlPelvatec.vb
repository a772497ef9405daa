Option Explicit On
Imports System.IO
Imports System.Xml
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports AxSHDocVw
''' <summary>
''' Starts the program and holds the helpers its screens share. Main refuses to start a second copy,
''' shows the splash as a modal dialog, loads the database settings from config.xml into the public
''' fields and then runs the menu form until it closes. Each lookup helper opens its own
''' DataBaseAccess on strConnectionString, runs a parameterised SELECT, reads at most the first row
''' and closes the access in Finally, so no connection outlives a call. Errors are shown in a
''' message box and turned into an empty, False or Nothing result rather than thrown. The regex
''' validators check input formats, GridUpdate and GridRemove rebind a DataGrid around changes to
''' its DataTable, and ResultGrid routes the Delete key to the grid's KeyDown so each screen's
''' delete handling runs.
''' </summary>
Module mdlPelvatec

    ''' <summary>
    ''' Server, Port, UserId, Password, Database and Encoding start with these defaults, and
    ''' LoadConfigFile overwrites them one by one from config.xml.
    ''' </summary>
    Public Server As String = "localhost"
    Public Port As String = "5432"
    Public UserId As String = "postgres"
    Public Password As String = "password"
    Public Database As String = "nayutadb"
    Public Encoding As String = "SJIS"
    ''' <summary>
    ''' Every lookup helper passes this string to DataBaseAccess. It is assembled from the six field
    ''' values when the module initialises, and nothing in this module assembles it again.
    ''' </summary>
    Public strConnectionString As String =
           "Server=" & Server & " ;" &
           "Port=" & Port & ";" &
           "User Id=" & UserId & ";" &
           "Password=" & Password & ";" &
           "Database=" & Database & ";" &
           "Encoding=" & Encoding & ";"

    '-----------------------------------------------------------------------------------------------------------------
    ' ニコニコカレンダーメインループ
    '-----------------------------------------------------------------------------------------------------------------
    <STAThread()> _
    Public Sub Main()
        ' すでに起動されているかどうかを調べる
        If UBound(Diagnostics.Process.GetProcessesByName(Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
            ' GetProcessesByName also returns the current process, so a single copy sees an array
            ' with upper bound 0. A second copy sees two entries, upper bound 1, so it shows this
            ' message and ends.
            MsgBox("アプリケーションは既に起動しています。" & vbCr & vbLf & "多重起動はできません。", MsgBoxStyle.Information, "アプリケーション起動済")
            Application.Exit()
            Exit Sub
        End If

        '　★スプラッシュ画面を起動
        Dim frmS As New frmSplash()
        ' The wait cursor is set before the modal splash and reset only after the dialog returns.
        Cursor.Current = Cursors.WaitCursor

        ' ユーザーが「いいえ」を選んだら処理を停止
        If frmS.ShowDialog = DialogResult.No Then
            ' A No result from the splash ends the program before the configuration is read or any
            ' form is run.
            Application.Exit()
            Exit Sub
        End If
        Cursor.Current = Cursors.Default

        '　設定情報をロード
        If LoadConfigFile() = False Then
            ' LoadConfigFile has already shown its own error message, so Main just returns and the
            ' menu is never started.
            Exit Sub
        End If

        '　★メニュー画面を起動
        Application.Run(New frmMenu())

        'ガベージコレクション実行
        GC.Collect()

    End Sub

    '-----------------------------------------------------------------------------------------------------------------
    '　設定ファイル読み込み
    '-----------------------------------------------------------------------------------------------------------------
    Private Function LoadConfigFile() As Boolean

        ' Returns True only after all six settings are read. Every early Exit Function returns the
        ' default False.
        Dim XmlDoc As New XmlDocument
        Dim ConfigNodeList As XmlNodeList
        Dim ConfigElement As XmlElement

        ' The relative path is resolved against the process's current directory, not necessarily
        ' the executable's folder.
        If File.Exists("config.xml") = False Then
            MsgBox("設定ファイルが見つかりません。", MsgBoxStyle.Critical, "設定情報ファイル読み込みエラー")
            Exit Function
        End If

        XmlDoc.Load("config.xml")
        ' GetElementsByTagName finds 設定情報 elements at any depth, and only the first one found is
        ' used.
        ConfigNodeList = XmlDoc.GetElementsByTagName("設定情報")
        ConfigElement = CType(ConfigNodeList.Item(0), XmlElement)

        If ConfigNodeList Is Nothing = True Or ConfigNodeList.Count <= 0 Then
            MsgBox("設定ファイルを読み込めません。" & vbCr & vbLf & "ファイル形式に不備がある可能性があります。", MsgBoxStyle.Critical, "設定情報ファイル読み込みエラー")
            Exit Function
        End If

        ' Elements are read in the order Server, Port, UserId, Password, Database, Encoding. If a
        ' later one is missing, the fields assigned before it keep their new values even though
        ' the function returns False.
        If ConfigElement("Server") Is Nothing = True Then
            MsgBox("接続先サーバ名の情報を読み込めません。" & vbCr & vbLf & "ファイル形式に不備がある可能性があります。" _
                 , MsgBoxStyle.Critical, "設定情報ファイル読み込みエラー")
            Exit Function
        End If

        Server = ConfigElement("Server").InnerText

        If ConfigElement("Port") Is Nothing = True Then
            MsgBox("ポートの情報を読み込めません。" & vbCr & vbLf & "ファイル形式に不備がある可能性があります。" _
                 , MsgBoxStyle.Critical, "設定情報ファイル読み込みエラー")
            Exit Function
        End If

        Port = ConfigElement("Port").InnerText

        If ConfigElement("UserId") Is Nothing = True Then
            MsgBox("ユーザＩＤの情報を読み込めません。" & vbCr & vbLf & "ファイル形式に不備がある可能性があります。" _
                 , MsgBoxStyle.Critical, "設定情報ファイル読み込みエラー")
            Exit Function
        End If

        UserId = ConfigElement("UserId").InnerText

        If ConfigElement("Password") Is Nothing = True Then
            MsgBox("パスワードの情報を読み込めません。" & vbCr & vbLf & "ファイル形式に不備がある可能性があります。" _
                 , MsgBoxStyle.Critical, "設定情報ファイル読み込みエラー")
            Exit Function
        End If

        Password = ConfigElement("Password").InnerText

        If ConfigElement("Database") Is Nothing = True Then
            MsgBox("データベースの情報を読み込めません。" & vbCr & vbLf & "ファイル形式に不備がある可能性があります。" _
                 , MsgBoxStyle.Critical, "設定情報ファイル読み込みエラー")
            Exit Function
        End If

        Database = ConfigElement("Database").InnerText

        If ConfigElement("Encoding") Is Nothing = True Then
            MsgBox("エンコーディングの情報を読み込めません。" & vbCr & vbLf & "ファイル形式に不備がある可能性があります。" _
                 , MsgBoxStyle.Critical, "設定情報ファイル読み込みエラー")
            Exit Function
        End If

        Encoding = ConfigElement("Encoding").InnerText

        Return True

    End Function

    '-----------------------------------------------------------------------------------------------------------------
    '　コード変換系
    '-----------------------------------------------------------------------------------------------------------------
    Public Function GetKanrisya_name(ByVal CODE As String) As String

        ' Looks up the name for a code in tbl_kanrisya. It returns the trimmed name, or an empty
        ' string when no row matches or any error occurs.
        Dim strSQL As String
        Dim strOut As String
        Dim DBAccess As DataBaseAccess

        strSQL = ""
        DBAccess = New DataBaseAccess(strConnectionString)
        strSQL = strSQL & "SELECT tbl_kanrisya.kanrisya_name"
        strSQL = strSQL & " FROM tbl_kanrisya"
        strSQL = strSQL & " WHERE kanrisya_code = @kanrisya_code"

        'パラメータ処理
        DBAccess.Command.Parameters.Add("@kanrisya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = CODE

        'コマンドにSQLを指定
        DBAccess.Command.CommandText = strSQL

        Try
            ' The parameter is added before the command text is set, which works because the text
            ' is only sent at ExecuteReader.
            DBAccess.Connection.Open() 'SQL実行

            DBAccess.DataReader = DBAccess.Command.ExecuteReader()

            '　取得件数確認（Read）
            If DBAccess.DataReader.Read() = True Then

                ' Concatenating with an empty string turns a DBNull column into an empty string
                ' before Trim, so a NULL name yields an empty string, not an exception.
                strOut = Trim(DBAccess.DataReader("kanrisya_name") & "")

            Else
                strOut = ""
            End If

        Catch ex As Exception
            ' Err.Number and Err.Description still reflect the caught exception here, so the
            ' message shows its description.
            MsgBox("エラーが発生しました。" _
                   & "エラーの内容は以下の通りです。" & vbCrLf & vbCrLf _
                   & Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation, "エラー発生")
            strOut = ""
        Finally
            ' Runs on success, no row and error alike, so the reader and connection are released
            ' before the result is returned.
            DBAccess.Close()
        End Try 'エラーチェック　終わり

        Return strOut

    End Function

    ''' <summary>
    ''' Same pattern as GetKanrisya_name, against tbl_tantousya and tantousya_code.
    ''' </summary>
    Public Function GetTantousya_name(ByVal CODE As String) As String

        Dim strSQL As String
        Dim strOut As String
        Dim DBAccess As DataBaseAccess

        strSQL = ""
        DBAccess = New DataBaseAccess(strConnectionString)
        strSQL = strSQL & "SELECT tbl_tantousya.tantousya_name"
        strSQL = strSQL & " FROM tbl_tantousya"
        strSQL = strSQL & " WHERE tantousya_code = @tantousya_code"

        'パラメータ処理
        DBAccess.Command.Parameters.Add("@tantousya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = CODE

        'コマンドにSQLを指定
        DBAccess.Command.CommandText = strSQL

        Try
            DBAccess.Connection.Open() 'SQL実行

            DBAccess.DataReader = DBAccess.Command.ExecuteReader()

            '　取得件数確認（Read）
            If DBAccess.DataReader.Read() = True Then

                strOut = Trim(DBAccess.DataReader("tantousya_name") & "")

            Else
                strOut = ""
            End If

        Catch ex As Exception
            MsgBox("エラーが発生しました。" _
                   & "エラーの内容は以下の通りです。" & vbCrLf & vbCrLf _
                   & Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation, "エラー発生")
            strOut = ""
        Finally
            DBAccess.Close()
        End Try 'エラーチェック　終わり

        Return strOut

    End Function

    ''' <summary>
    ''' Same pattern as GetKanrisya_name, against tbl_user and user_code.
    ''' </summary>
    Public Function GetUser_name(ByVal CODE As String) As String

        Dim strSQL As String
        Dim strOut As String
        Dim DBAccess As DataBaseAccess

        strSQL = ""
        DBAccess = New DataBaseAccess(strConnectionString)
        strSQL = strSQL & "SELECT tbl_user.user_name"
        strSQL = strSQL & " FROM tbl_user"
        strSQL = strSQL & " WHERE user_code = @user_code"

        'パラメータ処理
        DBAccess.Command.Parameters.Add("@user_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = CODE

        'コマンドにSQLを指定
        DBAccess.Command.CommandText = strSQL

        Try
            DBAccess.Connection.Open() 'SQL実行

            DBAccess.DataReader = DBAccess.Command.ExecuteReader()

            '　取得件数確認（Read）
            If DBAccess.DataReader.Read() = True Then

                strOut = Trim(DBAccess.DataReader("user_name") & "")

            Else
                strOut = ""
            End If

        Catch ex As Exception
            MsgBox("エラーが発生しました。" _
                   & "エラーの内容は以下の通りです。" & vbCrLf & vbCrLf _
                   & Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation, "エラー発生")
            strOut = ""
        Finally
            DBAccess.Close()
        End Try 'エラーチェック　終わり

        Return strOut

    End Function

    ''' <summary>
    ''' Fetches one row of tbl_shitsumonhyou by three keys. Unlike the other lookups, strOut is
    ''' never assigned when no row matches or an error occurs, so the result is Nothing in those
    ''' cases.
    ''' </summary>
    Public Function GetShitsumon_naiyou(ByVal CONTENTS_CODE As String _
                                      , ByVal SEQNO As String _
                                      , ByVal SHITSUMON_BANGOU As String) As String

        Dim strSQL As String
        Dim strOut As String
        Dim DBAccess As New DataBaseAccess(strConnectionString)

        strSQL = ""
        strSQL = strSQL & "SELECT shitsumon_naiyou"
        strSQL = strSQL & " FROM tbl_shitsumonhyou"
        strSQL = strSQL & " WHERE contents_code    = @contents_code"
        strSQL = strSQL & "   AND seqno            = @seqno"
        strSQL = strSQL & "   AND shitsumon_bangou = @shitsumon_bangou"

        'コマンドにSQLを指定
        DBAccess.Command.CommandText = strSQL

        'パラメータ処理
        DBAccess.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = CONTENTS_CODE
        ' SEQNO and SHITSUMON_BANGOU arrive as strings but are sent as Numeric parameters. A
        ' non-numeric value therefore fails inside the Try and is reported in the message box.
        DBAccess.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Numeric).Value = SEQNO
        DBAccess.Command.Parameters.Add("@shitsumon_bangou", NpgsqlTypes.NpgsqlDbType.Numeric).Value = SHITSUMON_BANGOU

        Try
            DBAccess.Connection.Open() 'SQL実行

            DBAccess.DataReader = DBAccess.Command.ExecuteReader()

            '　取得件数確認（Read）
            If DBAccess.DataReader.Read() = True Then

                ' CType to String, unlike the & "" form of the other lookups, throws on a NULL
                ' value, which the Catch then reports.
                strOut = Trim(CType(DBAccess.DataReader("shitsumon_naiyou"), String))

            End If

        Catch ex As Exception
            MsgBox("エラーが発生しました。" _
                   & "エラーの内容は以下の通りです。" & vbCrLf & vbCrLf _
                   & Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation, "エラー発生")
        Finally
            DBAccess.Close()
        End Try 'エラーチェック　終わり

        Return strOut

    End Function

    ''' <summary>
    ''' Returns the trimmed contents_name for a contents_code from tbl_contents_header, or an empty
    ''' string when no row matches or on error.
    ''' </summary>
    Public Function GetContents_name_Header(ByVal CODE As String) As String

        Dim strSQL As String
        Dim strOut As String
        Dim DBAccess As DataBaseAccess

        strSQL = ""
        DBAccess = New DataBaseAccess(strConnectionString)
        strSQL = strSQL & "SELECT tbl_contents_header.contents_name"
        strSQL = strSQL & " FROM tbl_contents_header"
        strSQL = strSQL & " WHERE contents_code = @contents_code"

        'パラメータ処理
        DBAccess.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = CODE

        'コマンドにSQLを指定
        DBAccess.Command.CommandText = strSQL

        Try
            DBAccess.Connection.Open() 'SQL実行

            DBAccess.DataReader = DBAccess.Command.ExecuteReader()

            '　取得件数確認（Read）
            If DBAccess.DataReader.Read() = True Then

                strOut = Trim(DBAccess.DataReader("contents_name") & "")

            Else
                strOut = ""
            End If

        Catch ex As Exception
            MsgBox("エラーが発生しました。" _
                   & "エラーの内容は以下の通りです。" & vbCrLf & vbCrLf _
                   & Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation, "エラー発生")
            strOut = ""
        Finally
            DBAccess.Close()
        End Try 'エラーチェック　終わり

        Return strOut

    End Function

    ''' <summary>
    ''' Looks up the detail-level contents name by contents_code and seqno in tbl_contents_detail.
    ''' </summary>
    Public Function GetContents_name_Detail(ByVal CODE As String, ByVal SEQNO As String) As String

        Dim strSQL As String
        Dim strOut As String
        Dim DBAccess As DataBaseAccess

        ' A non-numeric SEQNO such as an empty string returns an empty string before any
        ' connection is made, so it never reaches the Numeric parameter.
        If IsNumeric(SEQNO) = False Then
            Return ""
        End If

        strSQL = ""
        DBAccess = New DataBaseAccess(strConnectionString)
        strSQL = strSQL & "SELECT tbl_contents_detail.contents_name"
        strSQL = strSQL & " FROM tbl_contents_detail"
        strSQL = strSQL & " WHERE contents_code = @contents_code"
        strSQL = strSQL & "   AND seqno         = @seqno"

        'パラメータ処理
        DBAccess.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = CODE
        DBAccess.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Numeric).Value = SEQNO

        'コマンドにSQLを指定
        DBAccess.Command.CommandText = strSQL

        Try
            DBAccess.Connection.Open() 'SQL実行

            DBAccess.DataReader = DBAccess.Command.ExecuteReader()

            '　取得件数確認（Read）
            If DBAccess.DataReader.Read() = True Then

                strOut = Trim(DBAccess.DataReader("contents_name") & "")

            Else
                strOut = ""
            End If

        Catch ex As Exception
            MsgBox("エラーが発生しました。" _
                   & "エラーの内容は以下の通りです。" & vbCrLf & vbCrLf _
                   & Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation, "エラー発生")
            strOut = ""
        Finally
            DBAccess.Close()
        End Try 'エラーチェック　終わり

        Return strOut

    End Function

    '-----------------------------------------------------------------------------------------------------------------
    '　指定されたテーブル名、コードで指定されたレコードの値を返す
    '-----------------------------------------------------------------------------------------------------------------
    Public Function GetTableItem(ByVal TableName As String _
                               , ByVal SelectItemName As String _
                               , ByVal Key1 As String, ByVal Val1 As String _
                               , Optional ByVal Key2 As String = "", Optional ByVal Val2 As String = "" _
                               , Optional ByVal Key3 As String = "", Optional ByVal Val3 As String = "" _
                               , Optional ByVal Key4 As String = "", Optional ByVal Val4 As String = "" _
                               , Optional ByVal Key5 As String = "", Optional ByVal Val5 As String = "" _
                               , Optional ByVal WherePhrase As String = "") As String

        ' Table and column names are joined into the SQL text as given, and only the values are
        ' sent as parameters. For example, ("tbl_user", "user_name", "user_code", "001") builds
        ' SELECT user_name FROM tbl_user WHERE tbl_user.user_code = @Key1 with @Key1 set to 001.
        Dim strSQL As String
        Dim strOut As String
        Dim DBAccess As DataBaseAccess

        strOut = ""
        strSQL = ""
        DBAccess = New DataBaseAccess(strConnectionString)
        strSQL = strSQL & "SELECT " & SelectItemName
        strSQL = strSQL & " FROM " & TableName
        strSQL = strSQL & " WHERE " & TableName & "." & Key1 & " = @Key1"
        ' Values use NpgsqlDbType.Unknown instead of the fixed Varchar or Numeric of the lookups
        ' above, so one signature serves key columns of differing types.
        DBAccess.Command.Parameters.Add("@Key1", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val1

        ' Each optional key is checked on its own, so Key3 may be used without Key2. When a key
        ' name is empty, its value is ignored and no parameter is added.
        If Key2 <> "" Then
            strSQL = strSQL & " AND " & TableName & "." & Key2 & " = @Key2"
            DBAccess.Command.Parameters.Add("@Key2", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val2
        End If

        If Key3 <> "" Then
            strSQL = strSQL & " AND " & TableName & "." & Key3 & " = @Key3"
            DBAccess.Command.Parameters.Add("@Key3", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val3
        End If

        If Key4 <> "" Then
            strSQL = strSQL & " AND " & TableName & "." & Key4 & " = @Key4"
            DBAccess.Command.Parameters.Add("@Key4", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val4
        End If

        If Key5 <> "" Then
            strSQL = strSQL & " AND " & TableName & "." & Key5 & " = @Key5"
            DBAccess.Command.Parameters.Add("@Key5", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val5
        End If

        ' WherePhrase is appended as raw SQL after AND, with no parameters, so it must be a
        ' complete condition that refers to the same table.
        If WherePhrase <> "" Then
            strSQL = strSQL & " AND " & WherePhrase
        End If

        'コマンドにSQLを指定
        DBAccess.Command.CommandText = strSQL

        Try
            DBAccess.Connection.Open() 'SQL実行

            DBAccess.DataReader = DBAccess.Command.ExecuteReader()

            '　取得件数確認（Read）
            If DBAccess.DataReader.Read() = True Then

                ' The result column is read back by the same text passed as SelectItemName, so
                ' that text must equal the name the query reports for the column. If no row
                ' matches, or the read fails, strOut stays an empty string.
                strOut = CType(DBAccess.DataReader(SelectItemName), String)

            End If

        Catch ex As Exception
            MsgBox("エラーが発生しました。" _
                   & "エラーの内容は以下の通りです。" & vbCrLf & vbCrLf _
                   & Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation, "エラー発生")

        Finally
            DBAccess.Close()
        End Try 'エラーチェック　終わり

        Return strOut

    End Function

    '-----------------------------------------------------------------------------------------------------------------
    '　指定されたテーブル名、コードで指定されたレコードの有無を返す
    '-----------------------------------------------------------------------------------------------------------------
    Public Function IsExistTable(ByVal TableName As String _
                               , ByVal SelectItemName As String _
                               , ByVal Key1 As String, ByVal Val1 As String _
                               , Optional ByVal Key2 As String = "", Optional ByVal Val2 As String = "" _
                               , Optional ByVal Key3 As String = "", Optional ByVal Val3 As String = "" _
                               , Optional ByVal Key4 As String = "", Optional ByVal Val4 As String = "" _
                               , Optional ByVal Key5 As String = "", Optional ByVal Val5 As String = "" _
                               , Optional ByVal WherePhrase As String = "") As Boolean

        ' Builds exactly the same query as GetTableItem, but only reports whether a first row
        ' exists, so SelectItemName is never read back. It returns False when nothing matches or
        ' an error occurs.
        Dim strSQL As String
        Dim isOut As Boolean
        Dim DBAccess As DataBaseAccess

        isOut = False
        strSQL = ""
        DBAccess = New DataBaseAccess(strConnectionString)
        strSQL = strSQL & "SELECT " & SelectItemName
        strSQL = strSQL & " FROM " & TableName
        strSQL = strSQL & " WHERE " & TableName & "." & Key1 & " = @Key1"
        DBAccess.Command.Parameters.Add("@Key1", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val1

        If Key2 <> "" Then
            strSQL = strSQL & " AND " & TableName & "." & Key2 & " = @Key2"
            DBAccess.Command.Parameters.Add("@Key2", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val2
        End If

        If Key3 <> "" Then
            strSQL = strSQL & " AND " & TableName & "." & Key3 & " = @Key3"
            DBAccess.Command.Parameters.Add("@Key3", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val3
        End If

        If Key4 <> "" Then
            strSQL = strSQL & " AND " & TableName & "." & Key4 & " = @Key4"
            DBAccess.Command.Parameters.Add("@Key4", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val4
        End If

        If Key5 <> "" Then
            strSQL = strSQL & " AND " & TableName & "." & Key5 & " = @Key5"
            DBAccess.Command.Parameters.Add("@Key5", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val5
        End If

        If WherePhrase <> "" Then
            strSQL = strSQL & " AND " & WherePhrase
        End If

        'コマンドにSQLを指定
        DBAccess.Command.CommandText = strSQL

        Try
            DBAccess.Connection.Open() 'SQL実行

            DBAccess.DataReader = DBAccess.Command.ExecuteReader()

            '　取得件数確認（Read）
            If DBAccess.DataReader.Read() = True Then

                isOut = True

            End If

        Catch ex As Exception
            MsgBox("エラーが発生しました。" _
                   & "エラーの内容は以下の通りです。" & vbCrLf & vbCrLf _
                   & Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation, "エラー発生")

        Finally
            DBAccess.Close()
        End Try 'エラーチェック　終わり

        Return isOut

    End Function

    '-----------------------------------------------------------------------------------------------------------------
    '　Eメールチェック
    '-----------------------------------------------------------------------------------------------------------------
    Public Function IsValidEmail(ByVal strIn As String) As Boolean

        ' Return true if strIn is in valid e-mail format.

        Return Regex.IsMatch(strIn,
           "^\w+([-+.]\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*$")

    End Function

    '-----------------------------------------------------------------------------------------------------------------
    '　Webアドレス（http://形式）
    '-----------------------------------------------------------------------------------------------------------------
    Public Function IsValidUrl(ByVal strIn As String) As Boolean

        ' Explanation:
        '   http://      Match the scheme.
        '   +            Require at least one of the preceding match.
        '   [\w-]        Match any word character or hyphen.
        '   +            Require at least one of the preceding match.
        '   (            Group...
        '      /         A single forward slash.
        '      [\w- ./?%&=] Match word characters, dashes, spaces, forward
        '                   slashes, question marks, percents, ampersands, and equals.
        '      *         Repeat the preceding match zero or more times.
        '   )?           ... end the group and make it optional.

        ' Return true if strIn is in valid url format.
        Return Regex.IsMatch(strIn,
           "http://+[\w-]+(/[\w- ./?%&=]*)?")

    End Function

    '-----------------------------------------------------------------------------------------------------------------
    '　電話番号
    '-----------------------------------------------------------------------------------------------------------------
    Public Function IsValidTel(ByVal strIn As String) As Boolean

        '   \d           Match a digit.

        ' Return true if strIn is in valid phone number format.
        Return Regex.IsMatch(strIn,
           "^(0\d{1,4}-|\(0\d{1,4}\) ?)?\d{1,4}-\d{4}$")

    End Function

    '-----------------------------------------------------------------------------------------------------------------
    '　郵便番号（上：3桁、ハイフン、下：4桁または2桁　もしくは　上3桁のみ）
    '-----------------------------------------------------------------------------------------------------------------
    Public Function IsValidYubin(ByVal strIn As String) As Boolean

        ' Return true if strIn is in valid postal code format.
        Return Regex.IsMatch(strIn,
           "^\d{3}(-(\d{4}|\d{2}))?$")

    End Function

    '-----------------------------------------------------------------------------------------------------------------
    '　一覧グリッドの表の行を入れ替える
    '　（Mono の読み取り専用 DataGrid は、表示中の表が空から行を持つと行の選択が効かなくなるため、
    '　　入れ替えの間はグリッドを表から外し、入れ替え後に結び直す。表が空のときは結ばずに一覧を
    '　　使えなくする。結んだ空の一覧は現在行を 0 と答え、クリックで行のない編集を始めるが、
    '　　外した一覧の現在行は -1 で、各画面の「データなし」の判定が効く）
    '-----------------------------------------------------------------------------------------------------------------
    Public Sub GridUpdate(ByVal grd As DataGrid, ByVal ds As DataSet, ByVal TableName As String, ByVal Update As Action)
        ' Update runs while the grid is unbound, and its changes must land in
        ' ds.Tables(TableName), because the row count read next comes from that table.
        grd.DataSource = Nothing
        Update()
        grd.Enabled = ds.Tables(TableName).Rows.Count > 0
        If grd.Enabled Then grd.SetDataBinding(ds, TableName)
    End Sub

    '-----------------------------------------------------------------------------------------------------------------
    '　一覧グリッドの表から行を取り除く
    '　（削除の印だけを付けた行はファイル出力で読めないため、表から除く。Mono の DataGrid は、
    '　　現在の行が消えても現在行を動かさず、行見出しの選択も残すため、グリッドを結んだまま除き、
    '　　結び直して現在行を一覧の位置に合わせる。空になった一覧は GridUpdate と同じく外して使えなくする）
    '-----------------------------------------------------------------------------------------------------------------
    Public Sub GridRemove(ByVal grd As DataGrid, ByVal ds As DataSet, ByVal TableName As String, ByVal Row As DataRow)
        ' Rows.Remove takes the row out of the collection, rather than only marking it deleted as
        ' DataRow.Delete would.
        ds.Tables(TableName).Rows.Remove(Row)
        grd.Enabled = ds.Tables(TableName).Rows.Count > 0
        ' If() passes Nothing as the source when the table is empty, leaving the grid unbound and
        ' disabled, the same state GridUpdate gives an empty table.
        grd.SetDataBinding(If(grd.Enabled, ds, Nothing), TableName)
        ' Copies the binding manager's position into CurrentRowIndex, so the highlighted row
        ' follows the list's current position after the removal.
        If grd.Enabled Then grd.CurrentRowIndex = grd.BindingContext(ds, TableName).Position
    End Sub

    '-----------------------------------------------------------------------------------------------------------------
    ' エラープロバイダのエラー表示をクリア
    '-----------------------------------------------------------------------------------------------------------------
    Public Sub ClearErrorProvider(ByVal ep As ErrorProvider, ByVal ctrls As Object)
        ' ctrls is taken as Object and accessed late-bound through Count and its default indexer,
        ' so any collection of controls indexed from 0 works. Setting an error of Nothing clears
        ' that control's error mark.
        For c As Integer = 0 To ctrls.Count - 1
            ep.SetError(ctrls(c), Nothing)
        Next
    End Sub

End Module

'-----------------------------------------------------------------------------------------------------------------
'　一覧グリッド（検索・編集画面の読み取り専用の一覧）
'　（Mono の DataGrid は Delete キーを自分で処理し、行見出しで選んだ行は確認なしに一覧からだけ除き、
'　　セルを選んだときはセルの入力欄に渡すため、グリッドの KeyDown が起きない。
'　　Delete キーは、削除ボタンを押したときと同じくセルの入力欄を閉じてからグリッドの KeyDown に渡し、
'　　各画面の削除処理に任せる。また、表から外した一覧からフォーカスが離れると Mono の DataGrid は
'　　例外を出すため、Delete キーで最後の行を削除した一覧を離れるときは編集の終了を行わない）
'-----------------------------------------------------------------------------------------------------------------
Public Class ResultGrid
    Inherits DataGrid

    ''' <summary>
    ''' Masking with Keys.KeyCode strips the modifiers, so Shift+Delete or Ctrl+Delete also take
    ''' this path. Every other key falls through to the base DataGrid unchanged.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If (keyData And Keys.KeyCode) <> Keys.Delete Then Return MyBase.ProcessDialogKey(keyData)
        ' Closes any open cell editor first, so the KeyDown handler sees the row without a pending
        ' edit, matching what the delete button does.
        CancelEditing()
        ' Returning True after raising KeyDown marks the key handled, so the base DataGrid never
        ' gets to remove the row on its own.
        OnKeyDown(New KeyEventArgs(keyData))
        Return True
    End Function

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        ' ListManager is Nothing once GridUpdate or GridRemove has left the grid unbound on an
        ' empty table. In that case the base OnLeave, with its end-of-edit handling, is skipped.
        If ListManager IsNot Nothing Then MyBase.OnLeave(e)
    End Sub

End Class
