''' <summary>
''' Holds shared helpers: a random integer generator and a set of lookups that each read one value
''' from the database. Every lookup builds its SQL text, binds Npgsql parameters, opens its own
''' DataBaseAccess created from the "ConnectionString" app setting, reads only the first row, and
''' closes in Finally. Errors are shown to the user in a blocking message box and then turned into
''' an empty string or False rather than rethrown. As a result, callers cannot tell a missing row
''' from a failed query. GetTableItem and IsExistTable share one scheme that builds a WHERE clause
''' from up to five key columns plus an extra free-form condition. No state is shared between calls.
''' </summary>
Module Module1

    ''***************************************************************
    ''処理概要 : 1からMaxValueまでの乱数を取得する
    ''引数     : MaxValue : 最大値
    ''戻り値   : 乱数
    ''***************************************************************
    Public Function GetRandomValue(ByVal MaxValue As Integer) As Integer
        ' Randomize reseeds the VB generator from the system timer on every call before Rnd is
        ' used.
        Randomize()
        ' Rnd returns a value in [0,1), so MaxValue * Rnd() lies in [0, MaxValue), adding 1 shifts
        ' it to [1, MaxValue + 1), and Int floors it to 1..MaxValue. For example, with MaxValue 6
        ' and Rnd 0.999 the sum is 6.994, which floors to 6; Rnd 0 gives 1. MaxValue 0 always
        ' yields 1.
        Return CInt(Int(MaxValue * Rnd() + 1))
    End Function

    ''' <summary>
    ''' 引数で与えられたフィールドに対応するテーブルから
    ''' 管理者コードに対応する管理者名を取得します。
    ''' </summary>
    ''' <param name="CODE">管理者コード</param>
    Public Function GetKanrisya_name(ByVal CODE As String) As String

        Dim strSQL As String = ""
        ' The connection string is read from configuration on each call, and this DataBaseAccess
        ' object lives only for the call.
        Dim objDB As New DataBaseAccess(System.Configuration.ConfigurationSettings.AppSettings.Item("ConnectionString"))

        'SQL文の編集
        strSQL += "SELECT tbl_kanrisya.kanrisya_name"
        strSQL += " FROM tbl_kanrisya"
        strSQL += " WHERE kanrisya_code = @kanrisya_code"

        'コマンドをセット
        objDB.Command.Parameters.Add("@kanrisya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = CODE
        ' The code is bound as a Varchar parameter for the @kanrisya_code placeholder instead of
        ' being spliced into the text. Binding before or after setting CommandText makes no
        ' difference.
        objDB.Command.CommandText = strSQL

        ' There is no initial value here, but the Read branch, the Else branch and the Catch each
        ' assign wstr, so it always holds a value when it is returned.
        Dim wstr As String
        'SQL文を実行
        Try
            ' Opening inside the Try routes connection failures to the same message box path as
            ' query failures.
            objDB.Connection.Open()
            objDB.DataReader = objDB.Command.ExecuteReader()
            ' Only the first row is read. If several rows share the code, the rest are ignored.
            If objDB.DataReader.Read() Then
                ' Concatenating with "" turns a DBNull column into an empty string before Trim
                ' removes the padding, so a NULL name comes back as "".
                wstr = Trim(objDB.DataReader("kanrisya_name") & "")
            Else
                wstr = ""
            End If

        Catch ex As Exception
            ' The VB runtime fills Err.Number and Err.Description from the caught exception. The
            ' message box waits for the user before the function goes on.
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" + vbCrLf + vbCrLf + CStr(Err.Number) + ":" + Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "エラー発生")
            ' A failure returns the same empty string as a code with no matching row.
            wstr = ""
        Finally
            ' Close sits in Finally so it runs after a found row, a missing row or an exception
            ' alike.
            objDB.Close()
        End Try
        Return wstr
    End Function


    ''' <summary>
    ''' 引数で与えられたフィールドに対応するテーブルから
    ''' 担当者コードに対応する担当者名を取得します。
    ''' </summary>
    ''' <param name="CODE">担当者コード</param>
    Public Function GetTantousya_name(ByVal CODE As String) As String

        'パラメータを格納
        Dim strSQL As String = ""
        ' Same sequence as GetKanrisya_name, here against tbl_tantousya keyed by tantousya_code.
        Dim objDB As New DataBaseAccess(System.Configuration.ConfigurationSettings.AppSettings.Item("ConnectionString"))

        'SQL文の編集
        strSQL += "SELECT tbl_tantousya.tantousya_name"
        strSQL += " FROM tbl_tantousya"
        strSQL += " WHERE tantousya_code = @tantousya_code"

        'コマンドをセット
        objDB.Command.Parameters.Add("@tantousya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = CODE
        objDB.Command.CommandText = strSQL

        Dim wstr As String
        'SQL文を実行
        Try
            objDB.Connection.Open()
            objDB.DataReader = objDB.Command.ExecuteReader()
            If objDB.DataReader.Read() Then
                ' DBNull becomes "" through the concatenation, and the name is trimmed.
                wstr = Trim(objDB.DataReader("tantousya_name") & "")
            Else
                wstr = ""
            End If

        Catch ex As Exception
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" + vbCrLf + vbCrLf + CStr(Err.Number) + ":" + Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "エラー発生")
            wstr = ""
        Finally
            objDB.Close()
        End Try
        Return wstr
    End Function


    ''' <summary>
    ''' 引数で与えられたフィールドに対応するテーブルから
    ''' ユーザーコードに対応するユーザー名を取得します。
    ''' </summary>
    ''' <param name="CODE">ユーザーコード</param>
    Public Function GetUser_name(ByVal CODE As String) As String

        'パラメータを格納
        Dim strSQL As String = ""
        ' Same sequence again, against tbl_user keyed by user_code.
        Dim objDB As New DataBaseAccess(System.Configuration.ConfigurationSettings.AppSettings.Item("ConnectionString"))

        'SQL文の編集
        strSQL += "SELECT tbl_user.user_name"
        strSQL += " FROM tbl_user"
        strSQL += " WHERE user_code = @user_code"

        'コマンドをセット
        objDB.Command.Parameters.Add("@user_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = CODE
        objDB.Command.CommandText = strSQL

        Dim wstr As String
        'SQL文を実行
        Try
            objDB.Connection.Open()
            objDB.DataReader = objDB.Command.ExecuteReader()
            If objDB.DataReader.Read() Then
                ' DBNull becomes "" and the value is trimmed.
                wstr = Trim(objDB.DataReader("user_name") & "")
            Else
                wstr = ""
            End If

        Catch ex As Exception
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" + vbCrLf + vbCrLf + CStr(Err.Number) + ":" + Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "エラー発生")
            wstr = ""
        Finally
            objDB.Close()
        End Try
        Return wstr
    End Function

    ''' <summary>
    ''' コンテンツ識別コード、コンテンツ詳細コード、質問番号から、
    ''' 質問内容を取得します。
    ''' </summary>
    ''' <param name="CONTENTS_CODE">コンテンツ識別コード</param>
    ''' <param name="SEQNO">コンテンツ詳細コード</param>
    ''' <param name="SHITSUMON_BANGOU">質問番号</param>
    Public Function GetShitsumon_naiyou(ByVal CONTENTS_CODE As String, ByVal SEQNO As String, ByVal SHITSUMON_BANGOU As String) As String

        'パラメータを格納
        Dim strSQL As String = ""
        Dim objDB As New DataBaseAccess(System.Configuration.ConfigurationSettings.AppSettings.Item("ConnectionString"))

        'SQL文の編集
        strSQL += "SELECT shitsumon_naiyou"
        strSQL += " FROM tbl_shitsumonhyou"
        strSQL += " WHERE contents_code    = @contents_code"
        strSQL += "   AND seqno            = @seqno"
        strSQL += "   AND shitsumon_bangou = @shitsumon_bangou"

        'コマンドをセット
        objDB.Command.CommandText = strSQL
        ' Here CommandText is set before the parameters. The order does not matter because the
        ' placeholders are matched by name when the command runs.
        objDB.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = CONTENTS_CODE
        ' SEQNO arrives as a String but is declared Numeric, so the provider converts it when the
        ' command executes. A conversion error raised there lands in the Catch.
        objDB.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Numeric).Value = SEQNO
        objDB.Command.Parameters.Add("@shitsumon_bangou", NpgsqlTypes.NpgsqlDbType.Varchar).Value = SHITSUMON_BANGOU

        Dim wstr As String = ""
        'SQL文を実行
        Try
            objDB.Connection.Open()
            objDB.DataReader = objDB.Command.ExecuteReader()
            ' Only the combination of all three keys selects the question row, and only the first
            ' match is used.
            If objDB.DataReader.Read() Then
                wstr = Trim(objDB.DataReader("shitsumon_naiyou") & "")
            End If

        Catch ex As Exception
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" + vbCrLf + vbCrLf + CStr(Err.Number) + ":" + Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "エラー発生")
        Finally
            objDB.Close()
        End Try
        ' When no row matches or the query fails, wstr keeps its empty start, as in the other
        ' name lookups.
        Return wstr
    End Function

    ''***************************************************************
    ''処理概要 : コンテンツ識別コードからコンテンツヘッダー名を取得する
    ''引数     : CODE : コンテンツ識別コード
    ''戻り値   : コンテンツヘッダー名
    ''***************************************************************
    Public Function GetContents_name_Header(ByVal CODE As String) As String

        'パラメータを格納
        Dim strSQL As String = ""
        ' Same single-key pattern, against tbl_contents_header keyed by contents_code.
        Dim objDB As New DataBaseAccess(System.Configuration.ConfigurationSettings.AppSettings.Item("ConnectionString"))

        'SQL文の編集
        strSQL += "SELECT tbl_contents_header.contents_name"
        strSQL += " FROM tbl_contents_header"
        strSQL += " WHERE contents_code = @contents_code"

        'コマンドをセット
        objDB.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = CODE
        objDB.Command.CommandText = strSQL

        Dim wstr As String
        'SQL文を実行
        Try
            objDB.Connection.Open()
            objDB.DataReader = objDB.Command.ExecuteReader()
            If objDB.DataReader.Read() Then
                ' A NULL contents_name becomes "" through the concatenation before Trim.
                wstr = Trim(objDB.DataReader("contents_name") & "")
            Else
                wstr = ""
            End If

        Catch ex As Exception
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" + vbCrLf + vbCrLf + CStr(Err.Number) + ":" + Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "エラー発生")
            wstr = ""
        Finally
            objDB.Close()
        End Try

        Return wstr
    End Function
    ''***************************************************************
    ''処理概要 : コンテンツ識別コードとコンテンツ詳細コードからコンテンツ詳細名を取得する
    ''引数     : CODE : コンテンツ識別コード
    ''        : SEQNO : コンテンツ詳細コード
    ''戻り値   : コンテンツ詳細名
    ''***************************************************************
    Public Function GetContents_name_Detail(ByVal CODE As String, ByVal SEQNO As String) As String
        'パラメータを格納
        Dim strSQL As String = ""
        ' Detail names need both the content code and the detail sequence number, unlike the
        ' header lookup above.
        Dim objDB As New DataBaseAccess(System.Configuration.ConfigurationSettings.AppSettings.Item("ConnectionString"))

        'SQL文の編集
        strSQL += "SELECT tbl_contents_detail.contents_name"
        strSQL += " FROM tbl_contents_detail"
        strSQL += " WHERE contents_code = @contents_code"
        strSQL += "   AND seqno         = @seqno"

        'コマンドをセット
        objDB.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = CODE
        ' As in GetShitsumon_naiyou, the string SEQNO goes into a Numeric parameter and is
        ' converted by the provider at execution.
        objDB.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Numeric).Value = SEQNO
        objDB.Command.CommandText = strSQL

        Dim wstr As String
        'SQL文を実行
        Try
            objDB.Connection.Open()
            objDB.DataReader = objDB.Command.ExecuteReader()
            If objDB.DataReader.Read() Then
                ' A NULL name becomes "", and the value is trimmed like the other name lookups.
                wstr = Trim(objDB.DataReader("contents_name") & "")
            Else
                wstr = ""
            End If

        Catch ex As Exception
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" + vbCrLf + vbCrLf + CStr(Err.Number) + ":" + Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "エラー発生")
            wstr = ""
        Finally
            objDB.Close()
        End Try

        Return wstr
    End Function
    ''***************************************************************
    ''処理概要 : データベースのテーブルから
    ''         : Key1～Key5、Val1～Val5に対応する情報を取得してくる
    ''引数     : TableName : テーブル名
    ''        : SelectItemName: 取得したいカラム名
    ''        : Key1～5 : 取得したい行で指定するテーブルのカラム名
    ''        : Val1～5 : 取得したい行で指定するテーブルのカラムの値
    ''        : WherePhrase : 追加する条件
    ''戻り値   : データベースに存在する場合は取得した値
    ''        : データベースに存在しない場合は空白""を返す
    ''***************************************************************
    Public Function GetTableItem(ByVal TableName As String, _
                         ByVal SelectItemName As String, _
                         ByVal Key1 As String, _
                         ByVal Val1 As String, _
                         Optional ByVal Key2 As String = "", _
                         Optional ByVal Val2 As String = "", _
                         Optional ByVal Key3 As String = "", _
                         Optional ByVal Val3 As String = "", _
                         Optional ByVal Key4 As String = "", _
                         Optional ByVal Val4 As String = "", _
                         Optional ByVal Key5 As String = "", _
                         Optional ByVal Val5 As String = "", _
                         Optional ByVal WherePhrase As String = "") As String

        ' Assigning to the function name sets the return value up front. Every path that reaches
        ' End Function returns "" unless a found row overwrites it.
        GetTableItem = ""
        Dim strSQL As String = "" '「SELECT ...」をセット
        Dim objDB As New DataBaseAccess(System.Configuration.ConfigurationSettings.AppSettings.Item("ConnectionString"))

        '=============================================
        '                 ＳＱＬ文の作成
        '=============================================

        'SQL文の作成
        strSQL = strSQL & "SELECT " & SelectItemName
        ' SelectItemName and TableName are placed into the SQL text as written, not bound, so they
        ' must already be valid SQL names or expressions.
        strSQL = strSQL & " FROM " & TableName

        'WHERE句の生成
        strSQL = strSQL & " WHERE " & TableName & "." & Key1 & " = @Key1"
        'コマンドにパラメータを追加する
        objDB.Command.Parameters.Add("@Key1", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val1

        'WHERE句の生成
        If Key2 <> "" Then
            ' Each optional key is added only when its column name is non-empty, and its value is
            ' ignored otherwise. Each slot keeps its own placeholder, so setting Key3 while
            ' leaving Key2 empty still works. For example, with TableName "t", Key1 "a" and Key2
            ' "b", the text becomes SELECT x FROM t WHERE t.a = @Key1 AND t.b = @Key2.
            strSQL = strSQL & " AND " & TableName & "." & Key2 & " = @Key2"
            'コマンドにパラメータを追加する
            objDB.Command.Parameters.Add("@Key2", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val2
        End If

        'WHERE句の生成
        If Key3 <> "" Then
            ' The keys are joined with AND, so all of them must match at once.
            strSQL = strSQL & " AND " & TableName & "." & Key3 & " = @Key3"
            'コマンドにパラメータを追加する
            objDB.Command.Parameters.Add("@Key3", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val3
        End If

        'WHERE句の生成
        If Key4 <> "" Then
            ' Unlike the named lookups, these parameters are declared Unknown rather than a fixed
            ' type, so the same helper serves columns of different types.
            strSQL = strSQL & " AND " & TableName & "." & Key4 & " = @Key4"
            'コマンドにパラメータを追加する
            objDB.Command.Parameters.Add("@Key4", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val4
        End If

        'WHERE句の生成
        If Key5 <> "" Then
            ' A fifth key is the most this helper can bind as parameters.
            strSQL = strSQL & " AND " & TableName & "." & Key5 & " = @Key5"
            'コマンドにパラメータを追加する
            objDB.Command.Parameters.Add("@Key5", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val5
        End If

        'WHERE句の生成
        If WherePhrase <> "" Then
            ' WherePhrase is appended verbatim after AND, so it must be a complete condition with
            ' any literals already written into it.
            strSQL = strSQL & " AND " & WherePhrase
        End If

        ' CommandText is assigned only after the full WHERE clause is built, so every clause added
        ' above is part of the query.
        objDB.Command.CommandText = strSQL
        '=============================================
        '       ＳＱＬ文を実行して結果を取得する
        '=============================================
        Try
            objDB.Connection.Open()
            objDB.DataReader = objDB.Command.ExecuteReader()
            If objDB.DataReader.Read() Then
                ' The column is read back by SelectItemName, so that string must equal the result
                ' column's name. A table-qualified form such as t.col yields a column named col,
                ' the lookup throws, and the Catch leaves the result "". Unlike the named lookups,
                ' the value is not trimmed.
                GetTableItem = objDB.DataReader(SelectItemName) & ""
            Else
                'データが存在しない場合は、空白とする
            End If

        Catch ex As Exception
            ' After an error the return value stays the "" set at the start.
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" + vbCrLf + vbCrLf + CStr(Err.Number) + ":" + Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "エラー発生")
        Finally
            ' Close runs on every path, including when no row is found.
            objDB.Close()
        End Try
    End Function

    ''***************************************************************
    ''処理概要 : 指定されたテーブルにKey、Valで指定される
    ''         : レコードが存在するかどうかを調査する
    ''引数     : TableName : テーブル名
    ''        : SelectItemName: 取得したいカラム名
    ''        : Key1～5 : 取得したい行で指定するテーブルのカラム名
    ''        : Val1～5 : 取得したい行で指定するテーブルのカラムの値
    ''        : WherePhrase : 追加する条件
    ''戻り値   : データベースに存在する場合はtrue
    ''        : データベースに存在しない場合はfalse
    ''***************************************************************
    Public Function IsExistTable(ByVal TableName As String, _
                         ByVal SelectItemName As String, _
                         ByVal Key1 As String, _
                         ByVal Val1 As String, _
                         Optional ByVal Key2 As String = "", _
                         Optional ByVal Val2 As String = "", _
                         Optional ByVal Key3 As String = "", _
                         Optional ByVal Val3 As String = "", _
                         Optional ByVal Key4 As String = "", _
                         Optional ByVal Val4 As String = "", _
                         Optional ByVal Key5 As String = "", _
                         Optional ByVal Val5 As String = "", _
                         Optional ByVal WherePhrase As String = "") As Boolean
        ' The result defaults to False, and only a row returned by the query changes it.
        IsExistTable = False
        Dim strSQL As String = "" '「SELECT ...」をセット
        Dim objDB As New DataBaseAccess(System.Configuration.ConfigurationSettings.AppSettings.Item("ConnectionString"))

        '=============================================
        '                 ＳＱＬ文の作成
        '=============================================

        'SQL文の作成
        strSQL = strSQL & "SELECT " & SelectItemName
        ' This is built the same way as GetTableItem: the name and table are inserted as text,
        ' keys are bound, and WherePhrase is appended.
        strSQL = strSQL & " FROM " & TableName

        'WHERE句の生成
        strSQL = strSQL & " WHERE " & TableName & "." & Key1 & " = @Key1"
        'コマンドにパラメータを追加する
        objDB.Command.Parameters.Add("@Key1", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val1

        'WHERE句の生成
        If Key2 <> "" Then
            ' Optional keys are skipped when empty, exactly as in GetTableItem.
            strSQL = strSQL & " AND " & TableName & "." & Key2 & " = @Key2"
            'コマンドにパラメータを追加する
            objDB.Command.Parameters.Add("@Key2", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val2
        End If

        'WHERE句の生成
        If Key3 <> "" Then
            strSQL = strSQL & " AND " & TableName & "." & Key3 & " = @Key3"
            'コマンドにパラメータを追加する
            objDB.Command.Parameters.Add("@Key3", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val3
        End If

        'WHERE句の生成
        If Key4 <> "" Then
            strSQL = strSQL & " AND " & TableName & "." & Key4 & " = @Key4"
            'コマンドにパラメータを追加する
            objDB.Command.Parameters.Add("@Key4", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val4
        End If

        'WHERE句の生成
        If Key5 <> "" Then
            strSQL = strSQL & " AND " & TableName & "." & Key5 & " = @Key5"
            'コマンドにパラメータを追加する
            objDB.Command.Parameters.Add("@Key5", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Val5
        End If

        'WHERE句の生成
        If WherePhrase <> "" Then
            ' The extra condition is appended unparameterized after AND.
            strSQL = strSQL & " AND " & WherePhrase
        End If

        objDB.Command.CommandText = strSQL
        '=============================================
        '       ＳＱＬ文を実行して結果を取得する
        '=============================================
        Try
            objDB.Connection.Open()
            objDB.DataReader = objDB.Command.ExecuteReader()
            ' Only the presence of a row is checked. The selected column's value is never read, so
            ' any valid column name serves as SelectItemName.
            If objDB.DataReader.Read() Then
                IsExistTable = True
            End If

        Catch ex As Exception
            ' After an error the function returns False, the same as when no row exists.
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" + vbCrLf + vbCrLf + CStr(Err.Number) + ":" + Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "エラー発生")
        Finally
            ' The connection is closed whether or not a row was found or an error occurred.
            objDB.Close()
        End Try
    End Function


End Module
