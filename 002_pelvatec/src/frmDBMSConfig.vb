' Lets an operator edit PostgreSQL connection settings, test them, create or drop the named
' database, rebuild its tables, run VACUUM and write the settings to config.xml. The five text
' boxes are the working copy: Load fills them from Server, Port, UserId, Password and Database
' variables declared outside this class, and Closed writes them back. Every button handler builds
' its own Npgsql connection string from the boxes plus the outer Encoding value. Database-level
' work (the existence check, CREATE DATABASE, DROP DATABASE) connects to template1, while table
' creation, the connection test and VACUUM connect to the typed database. Creating a database runs
' CREATE DATABASE and then CreateTable, which drops and recreates a fixed set of tables;
' CreateTable alone is offered when the database already exists.
Imports System.Xml
Imports System.IO
Imports Npgsql
Imports NpgsqlTypes

''' <summary>
''' Settings typed here reach the rest of the program only through the outer Server, Port, UserId,
''' Password and Database variables, which this form assigns solely in its Closed handler; saving to
''' config.xml does not update them.
''' </summary>
Public Class frmDBMSConfig
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#Region "System"
    '<system>

    '-------------------------------------------------------------------------------
    '　機能：フォームLoad処理
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub frmDBMSConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'コントロールへのデータ設定
        Me.txtDataSource.Text = Server
        ' Load copies the outer values into the boxes (Server into txtDataSource just above), so
        ' the form opens showing whatever Closed last stored or was set elsewhere. Encoding has no
        ' box; it is only read, to build connection strings and to write config.xml.
        Me.txtPort.Text = Port
        Me.txtUserName.Text = UserId
        Me.txtPassWord.Text = Password
        Me.txtDataBaseName.Text = Database

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：フォームClose処理
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub frmDBMSConfig_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        'モジュール変数への設定
        Server = Trim(Me.txtDataSource.Text)
        Port = Trim(Me.txtPort.Text)
        UserId = Trim(Me.txtUserName.Text)
        ' Password is copied without Trim, unlike the other four values, so the box's text is kept
        ' exactly. These assignments run on every close, including after Drop has emptied the
        ' database-name box, in which case Database receives the emptied name.
        Password = Me.txtPassWord.Text
        Database = Trim(Me.txtDataBaseName.Text)

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：ＤＢ作成ボタンのクリック処理
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub btnCreateDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateDB.Click
        ' Create flow: validate the five boxes, prove the server answers via template1, look the
        ' name up in pg_database, then either offer to rebuild the tables in the existing database
        ' or run CREATE DATABASE followed by CreateTable. strSelectSql is reused for the lookup
        ' query and then for the CREATE statement.
        Dim strSelectSql As String

        'エラープロバイダーを全てクリアする
        Call ClearErrorProvider(Me.ErrorProvider1, Controls)

        '入力チェック
        'データソース
        If Me.txtDataSource.Text = "" Then
            ' Checks run in box order and stop at the first empty one, so with only the port blank
            ' the user sees the port message, the caret moves to txtPort and only that box gets
            ' the error icon. The test compares with an empty string without Trim, so a box
            ' holding only spaces passes.
            MsgBox("データベースサーバ名を入力して下さい。", MsgBoxStyle.Critical, "項目未入力")
            Me.txtDataSource.Select()
            '入力エラーアイコンの表示
            Me.ErrorProvider1.SetError(Me.txtDataSource, "データベースサーバ名を入力して下さい。")
            Exit Sub
        End If
        'ポート
        If Me.txtPort.Text = "" Then
            MsgBox("ポート番号を入力して下さい。", MsgBoxStyle.Critical, "項目未入力")
            Me.txtPort.Select()
            '入力エラーアイコンの表示
            Me.ErrorProvider1.SetError(Me.txtPort, "ポート番号を入力して下さい。")
            Exit Sub
        End If
        'ユーザＩＤ
        If Me.txtUserName.Text = "" Then
            MsgBox("データベースユーザ名を入力して下さい。", MsgBoxStyle.Critical, "項目未入力")
            Me.txtUserName.Select()
            '入力エラーアイコンの表示
            Me.ErrorProvider1.SetError(Me.txtUserName, "データベースユーザ名を入力して下さい。")
            Exit Sub
        End If
        'パスワード
        If Me.txtPassWord.Text = "" Then
            MsgBox("データベースパスワードを入力して下さい。", MsgBoxStyle.Critical, "項目未入力")
            Me.txtPassWord.Select()
            '入力エラーアイコンの表示
            Me.ErrorProvider1.SetError(Me.txtPassWord, "データベースパスワードを入力して下さい。")
            Exit Sub
        End If
        'データベース名
        If Me.txtDataBaseName.Text = "" Then
            MsgBox("データベース名を入力して下さい。", MsgBoxStyle.Critical, "項目未入力")
            Me.txtDataBaseName.Select()
            '入力エラーアイコンの表示
            Me.ErrorProvider1.SetError(Me.txtDataBaseName, "データベース名を入力して下さい。")
            Exit Sub
        End If

        ' The connection string targets template1 rather than the typed database, because that
        ' database may not exist yet. Example: server db1, port 5432, user admin gives "Server=db1
        ' ;Port=5432;User Id=admin;Password=...;Database=template1;Encoding=...;" with each value
        ' inserted as typed.
        Me.Cursor = Cursors.WaitCursor

        'コマンドオブジェクトの設定
        Dim DbAccess As New DataBaseAccess( _
                    "Server=" & Me.txtDataSource.Text & " ;Port=" & Me.txtPort.Text & _
                     ";User Id=" & Me.txtUserName.Text & ";Password=" & Me.txtPassWord.Text & _
                     ";Database=template1;Encoding=" & Encoding & ";")

        'データベースに接続できるかどうかを試してみる
        Try
            'データベースにコネクション
            DbAccess.Connection.Open()
        Catch ex As Exception
            ' This first Open only proves the server and credentials work; the Finally still calls
            ' Close on every exit, including this early Exit Sub, and the next Try calls Open
            ' again on the same DbAccess for the real query.
            Me.Cursor = Cursors.Default
            MsgBox("データベースとの接続に失敗しました。" & ControlChars.CrLf & ControlChars.CrLf & Err.Description, MsgBoxStyle.Exclamation, "ＤＢ接続失敗")
            Exit Sub
        Finally
            '閉じる
            DbAccess.Close()
        End Try

        'データベース存在チェック用sql文
        strSelectSql = "SELECT datname FROM pg_database WHERE datname = @datname"
        'コマンドのクリア
        DbAccess.Command.CommandText = strSelectSql
        ' Clearing before adding @datname leaves exactly one parameter on the command even if
        ' DbAccess.Command already carried some.
        DbAccess.Command.Parameters.Clear()
        ' Exact, case-sensitive match on the name as typed, so "PelvatecDB" and "nayutadb" count as
        ' different databases.
        DbAccess.Command.Parameters.Add("@datname", NpgsqlDbType.Varchar).Value = Me.txtDataBaseName.Text

        ' A row from the reader means the name exists; no row falls through the End If and on to
        ' CREATE DATABASE after the Finally has run Close.
        Try
            'データベースにコネクション
            DbAccess.Connection.Open()

            'ＳＱＬの発行
            DbAccess.DataReader = DbAccess.Command.ExecuteReader()
            '取得できた場合
            If DbAccess.DataReader.Read = True Then

                ' DefaultButton2 makes No the default, so pressing Enter keeps the existing
                ' tables. Yes hands over to CreateTable, which drops and recreates every table it
                ' knows about inside the existing database, so rows stored in them are lost.
                Dim Answer As MsgBoxResult
                '作成済の旨警告
                Answer = MsgBox("指定された名称のデータベースは既に作成されています。" & ControlChars.CrLf & _
                                "現在テーブルに保存されている内容は削除されてしまいますが、テーブルを再作成しますか？", _
                                MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2, "ＤＢ作成済")
                '再作成
                If Answer = MsgBoxResult.Yes Then
                    ' CreateTable opens its own DataBaseAccess against the typed database and
                    ' shows its own failure message, so a False result just leaves; this Exit Sub
                    ' still passes through the Finally below.
                    If CreateTable() = False Then Exit Sub
                    'ステータスバーへの表示
                    StatusBar1.Panels(0).Text = ""
                    Me.Cursor = Cursors.Default
                    MsgBox("テーブルを再作成しました。", MsgBoxStyle.Information, "テーブル作成完了")
                    Exit Sub
                Else
                    'ステータスバーへの表示
                    StatusBar1.Panels(0).Text = ""
                    Me.Cursor = Cursors.Default
                    DbAccess.Close()
                    Exit Sub
                End If

            End If

        Catch ex As Exception
            ' Any failure in the lookup, including reading from the reader or the rebuild prompt
            ' path, lands here with the VB Err number and description taken from the caught
            ' exception.
            Me.Cursor = Cursors.Default
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" & ControlChars.CrLf & ControlChars.CrLf & Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation, "エラー発生")
            Exit Sub
        Finally
            'データベースとの切断
            DbAccess.Close()
        End Try

        'ステータスバーへの表示
        StatusBar1.Panels(0).Text = "データベースを作成しています。しばらくお待ち下さい..."
        'コマンドのクリア
        strSelectSql = ""
        ' The name is written as a double-quoted identifier with embedded quotes doubled, so its
        ' case is preserved and a quote cannot end the identifier early. Example: a typed name
        ' ab"c becomes "ab""c". The owner clause on the next line quotes the user name the same
        ' way.
        strSelectSql += "CREATE DATABASE """ & Replace(Me.txtDataBaseName.Text, """", """""") & """"
        strSelectSql += "  WITH OWNER      = """ & Replace(Me.txtUserName.Text, """", """""") & """"
        ' The database encoding is fixed in the statement, independent of the outer Encoding
        ' value, which only travels in the connection string.
        strSelectSql += "       ENCODING   = 'UNICODE'"
        strSelectSql += "       TABLESPACE = pg_default;"

        DbAccess.Command.CommandText = strSelectSql
        ' Clearing removes the @datname parameter left from the lookup; CREATE DATABASE takes no
        ' parameters.
        DbAccess.Command.Parameters.Clear()

        ' The statement runs on its own Open with no explicit transaction, which PostgreSQL
        ' requires for CREATE DATABASE; on failure the Exit Sub in Catch skips CreateTable
        ' entirely.
        Try
            'データベースにコネクション
            DbAccess.Connection.Open()

            'ＳＱＬの発行
            DbAccess.Command.ExecuteNonQuery()

        Catch ex As Exception
            'ステータスバーへの表示
            StatusBar1.Panels(0).Text = ""
            Me.Cursor = Cursors.Default
            MsgBox("データベースの作成に失敗しました。" & ControlChars.CrLf & ControlChars.CrLf & Err.Number & Err.Description, MsgBoxStyle.Exclamation, "ＤＢ作成失敗")
            Exit Sub
        Finally
            'データベースとの切断
            DbAccess.Close()
        End Try

        'テーブルの作成
        If CreateTable() = False Then Exit Sub

        'ステータスバーへの表示
        StatusBar1.Panels(0).Text = ""
        Me.Cursor = Cursors.Default
        MsgBox("データベースを作成しました。", MsgBoxStyle.Information, "ＤＢ作成完了")
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：テーブル作成処理
    '　引数：なし
    '　戻値：作成できた場合は True（失敗はメッセージ表示済）
    '-------------------------------------------------------------------------------
    Private Function CreateTable() As Boolean

        '処理中マウスカーソル、ステータスバーへの表示
        Me.Cursor = Cursors.WaitCursor
        ' Returns True only when every table has been dropped if present and then recreated; the
        ' Boolean result starts False, so any exception leaves it False after Catch has shown the
        ' message, and callers show nothing more. It connects to the typed database, not
        ' template1, so that database must already exist. All statements share one connection with
        ' no transaction, so tables handled before a failure stay dropped or recreated.
        StatusBar1.Panels(0).Text = "テーブルを作成しています。しばらくお待ち下さい..."

        'コマンドオブジェクトの設定
        Dim DbAccess As New DataBaseAccess( _
                    "Server=" & Me.txtDataSource.Text & " ;Port=" & Me.txtPort.Text & _
                     ";User Id=" & Me.txtUserName.Text & ";Password=" & Me.txtPassWord.Text & _
                     ";Database=" & Me.txtDataBaseName.Text & ";Encoding=" & Encoding & ";")

        ' Each table follows the same steps in a fixed order: look it up in pg_tables by name,
        ' DROP it if a row comes back, then CREATE it. Eleven tables are handled, from tbl_bbs to
        ' tbl_admin; a new table needs a whole copied block, keeping the reader closed before any
        ' other command runs.
        Try
            Dim sqlText As String
            'コマンドのクリア
            sqlText = ""

            'データベースにコネクション
            DbAccess.Connection.Open()

            '■掲示板データテーブル（tbl_bbs）
            DbAccess.Command.CommandText = "SELECT tablename FROM pg_tables WHERE tablename = @tablename"
            ' The same lookup text and parameter name are reused for every table; clearing first
            ' keeps only the current table name bound.
            DbAccess.Command.Parameters.Clear()
            ' The name is compared with pg_tables.tablename exactly, so it must match the
            ' lowercase name used in the CREATE statement below or the old table would not be
            ' found and the CREATE would fail.
            DbAccess.Command.Parameters.Add("@tablename", NpgsqlDbType.Varchar).Value = "tbl_bbs"

            DbAccess.DataReader = DbAccess.Command.ExecuteReader()
            '取得できた場合
            If DbAccess.DataReader.Read = True Then
                ' The reader is closed before the DROP because a connection cannot run a second
                ' command while a reader is still open on it.
                DbAccess.DataReader.Close()
                DbAccess.Command.CommandText = "DROP table tbl_bbs;"
                'コマンドのクリア
                DbAccess.Command.Parameters.Clear()
                'ＳＱＬの発行
                DbAccess.Command.ExecuteNonQuery()
            End If
            ' This Close covers the path where no row came back and the reader is still open.
            DbAccess.DataReader.Close()

            'コマンドのクリア
            sqlText = ""
            ' Date and time columns (touroku_nichiji, koushin_nichiji and the like) are
            ' varchar(25) here and in every table below, so comparisons and sorting on them are
            ' string comparisons.
            sqlText += "CREATE TABLE tbl_bbs"
            sqlText += "("
            sqlText += "  contents_code varchar(10) NOT NULL,"
            sqlText += "  hatsugen_no numeric NOT NULL,"
            sqlText += "  henshin_no numeric NOT NULL,"
            sqlText += "  title varchar(200),"
            sqlText += "  naiyou text,"
            sqlText += "  user_code varchar(20),"
            sqlText += "  user_name varchar(100),"
            sqlText += "  mail varchar(100),"
            sqlText += "  password varchar(20),"
            sqlText += "  touroku_nichiji varchar(25),"
            sqlText += "  tourokusya_code varchar(20),"
            sqlText += "  tourokusya_name varchar(100),"
            sqlText += "  koushin_nichiji varchar(25),"
            sqlText += "  koushinsya_code varchar(20),"
            sqlText += "  koushinsya_name varchar(100),"
            ' The key spans contents_code, hatsugen_no and henshin_no, so rows may repeat
            ' hatsugen_no within one contents_code as long as henshin_no differs.
            sqlText += "  CONSTRAINT tbl_bbs_pkey PRIMARY KEY (contents_code, hatsugen_no, henshin_no)"
            sqlText += ") "
            sqlText += "WITHOUT OIDS;"

            DbAccess.Command.CommandText = sqlText
            'コマンドのクリア
            DbAccess.Command.Parameters.Clear()
            'ＳＱＬの発行
            DbAccess.Command.ExecuteNonQuery()

            '■掲示板メールデータテーブル（tbl_bbsmail）
            DbAccess.Command.CommandText = "SELECT tablename FROM pg_tables WHERE tablename = @tablename"
            DbAccess.Command.Parameters.Clear()
            DbAccess.Command.Parameters.Add("@tablename", NpgsqlDbType.Varchar).Value = "tbl_bbsmail"

            DbAccess.DataReader = DbAccess.Command.ExecuteReader()
            '取得できた場合
            If DbAccess.DataReader.Read = True Then
                DbAccess.DataReader.Close()
                DbAccess.Command.CommandText = "DROP table tbl_bbsmail;"
                'コマンドのクリア
                DbAccess.Command.Parameters.Clear()
                'ＳＱＬの発行
                DbAccess.Command.ExecuteNonQuery()
            End If
            DbAccess.DataReader.Close()

            'コマンドのクリア
            sqlText = ""
            sqlText += "CREATE TABLE tbl_bbsmail"
            sqlText += "("
            sqlText += "  contents_code varchar(10) NOT NULL,"
            sqlText += "  hatsugen_no numeric NOT NULL,"
            sqlText += "  mail varchar(100) NOT NULL,"
            sqlText += "  user_code varchar(20),"
            sqlText += "  user_name varchar(100),"
            sqlText += "  password varchar(20),"
            sqlText += "  touroku_nichiji varchar(25),"
            sqlText += "  tourokusya_code varchar(20),"
            sqlText += "  tourokusya_name varchar(100),"
            sqlText += "  koushin_nichiji varchar(25),"
            sqlText += "  koushinsya_code varchar(20),"
            sqlText += "  koushinsya_name varchar(100),"
            ' Here mail takes the place of henshin_no in the key, so each address can appear once
            ' per contents_code and hatsugen_no; mail is NOT NULL for that reason.
            sqlText += "  CONSTRAINT tbl_bbsmail_pkey PRIMARY KEY (contents_code, hatsugen_no, mail)"
            sqlText += ") "
            sqlText += "WITHOUT OIDS;"

            DbAccess.Command.CommandText = sqlText
            'コマンドのクリア
            DbAccess.Command.Parameters.Clear()
            'ＳＱＬの発行
            DbAccess.Command.ExecuteNonQuery()

            '■コンテンツ明細データテーブル（tbl_contents_detail）
            DbAccess.Command.CommandText = "SELECT tablename FROM pg_tables WHERE tablename = @tablename"
            DbAccess.Command.Parameters.Clear()
            DbAccess.Command.Parameters.Add("@tablename", NpgsqlDbType.Varchar).Value = "tbl_contents_detail"

            DbAccess.DataReader = DbAccess.Command.ExecuteReader()
            '取得できた場合
            If DbAccess.DataReader.Read = True Then
                DbAccess.DataReader.Close()
                DbAccess.Command.CommandText = "DROP table tbl_contents_detail;"
                'コマンドのクリア
                DbAccess.Command.Parameters.Clear()
                'ＳＱＬの発行
                DbAccess.Command.ExecuteNonQuery()
            End If
            DbAccess.DataReader.Close()

            'コマンドのクリア
            sqlText = ""
            sqlText += "CREATE TABLE tbl_contents_detail"
            sqlText += "("
            sqlText += "  contents_code varchar(10) NOT NULL,"
            sqlText += "  seqno numeric NOT NULL,"
            sqlText += "  contents_name varchar(100),"
            sqlText += "  naiyo text,"
            sqlText += "  url text,"
            sqlText += "  syurui varchar(30),"
            sqlText += "  copyright varchar(1000),"
            sqlText += "  touroku_nichiji varchar(25),"
            sqlText += "  tourokusya_code varchar(20),"
            sqlText += "  tourokusya_name varchar(100),"
            sqlText += "  koushin_nichiji varchar(25),"
            sqlText += "  koushinsya_code varchar(20),"
            sqlText += "  koushinsya_name varchar(100),"
            ' Keyed on contents_code plus seqno, so several detail rows hang under one
            ' contents_code; tbl_contents_header below keys on contents_code alone and so holds
            ' one row per code.
            sqlText += "  CONSTRAINT tbl_contents_detail_pkey PRIMARY KEY (contents_code, seqno)"
            sqlText += ") "
            sqlText += "WITHOUT OIDS;"

            DbAccess.Command.CommandText = sqlText
            'コマンドのクリア
            DbAccess.Command.Parameters.Clear()
            'ＳＱＬの発行
            DbAccess.Command.ExecuteNonQuery()

            '■コンテンツヘッダーデータテーブル（tbl_contents_header）
            DbAccess.Command.CommandText = "SELECT tablename FROM pg_tables WHERE tablename = @tablename"
            DbAccess.Command.Parameters.Clear()
            DbAccess.Command.Parameters.Add("@tablename", NpgsqlDbType.Varchar).Value = "tbl_contents_header"

            DbAccess.DataReader = DbAccess.Command.ExecuteReader()
            '取得できた場合
            If DbAccess.DataReader.Read = True Then
                DbAccess.DataReader.Close()
                DbAccess.Command.CommandText = "DROP table tbl_contents_header;"
                'コマンドのクリア
                DbAccess.Command.Parameters.Clear()
                'ＳＱＬの発行
                DbAccess.Command.ExecuteNonQuery()
            End If
            DbAccess.DataReader.Close()

            'コマンドのクリア
            sqlText = ""
            sqlText += "CREATE TABLE tbl_contents_header"
            sqlText += "("
            sqlText += "  contents_code varchar(10) NOT NULL,"
            sqlText += "  contents_name varchar(100),"
            sqlText += "  naiyo text,"
            sqlText += "  category1 varchar(30),"
            sqlText += "  category2 varchar(30),"
            sqlText += "  category3 varchar(30),"
            sqlText += "  tantousya_code varchar(20),"
            sqlText += "  copyright varchar(1000),"
            sqlText += "  touroku_nichiji varchar(25),"
            sqlText += "  tourokusya_code varchar(20),"
            sqlText += "  tourokusya_name varchar(100),"
            sqlText += "  koushin_nichiji varchar(25),"
            sqlText += "  koushinsya_code varchar(20),"
            sqlText += "  koushinsya_name varchar(100),"
            sqlText += "  CONSTRAINT tbl_contents_header_pkey PRIMARY KEY (contents_code)"
            sqlText += ") "
            sqlText += "WITHOUT OIDS;"

            DbAccess.Command.CommandText = sqlText
            'コマンドのクリア
            DbAccess.Command.Parameters.Clear()
            'ＳＱＬの発行
            DbAccess.Command.ExecuteNonQuery()

            '■問題データテーブル（tbl_question）
            DbAccess.Command.CommandText = "SELECT tablename FROM pg_tables WHERE tablename = @tablename"
            DbAccess.Command.Parameters.Clear()
            DbAccess.Command.Parameters.Add("@tablename", NpgsqlDbType.Varchar).Value = "tbl_question"

            DbAccess.DataReader = DbAccess.Command.ExecuteReader()
            '取得できた場合
            If DbAccess.DataReader.Read = True Then
                DbAccess.DataReader.Close()
                DbAccess.Command.CommandText = "DROP table tbl_question;"
                'コマンドのクリア
                DbAccess.Command.Parameters.Clear()
                'ＳＱＬの発行
                DbAccess.Command.ExecuteNonQuery()
            End If
            DbAccess.DataReader.Close()

            'コマンドのクリア
            sqlText = ""
            sqlText += "CREATE TABLE tbl_question"
            sqlText += "("
            sqlText += "  contents_code varchar(10) NOT NULL,"
            sqlText += "  seqno numeric NOT NULL,"
            sqlText += "  mondai_bangou numeric NOT NULL,"
            sqlText += "  mondai_seqno numeric NOT NULL,"
            sqlText += "  mondai_title varchar(100),"
            sqlText += "  mondaibun text,"
            sqlText += "  tensu numeric,"
            sqlText += "  seikai varchar(100),"
            sqlText += "  dummy1 varchar(100),"
            sqlText += "  dummy2 varchar(100),"
            sqlText += "  dummy3 varchar(100),"
            sqlText += "  dummy4 varchar(100),"
            sqlText += "  url text,"
            sqlText += "  setsumeibun text,"
            sqlText += "  touroku_nichiji varchar(25),"
            sqlText += "  tourokusya_code varchar(20),"
            sqlText += "  tourokusya_name varchar(100),"
            sqlText += "  koushin_nichiji varchar(25),"
            sqlText += "  koushinsya_code varchar(20),"
            sqlText += "  koushinsya_name varchar(100),"
            ' Four-column key: a row is unique per contents_code, seqno, mondai_bangou and
            ' mondai_seqno, which extends the contents_code and seqno pair used by
            ' tbl_contents_detail.
            sqlText += "  CONSTRAINT tbl_question_pkey PRIMARY KEY (contents_code, seqno, mondai_bangou, mondai_seqno)"
            sqlText += ") "
            sqlText += "WITHOUT OIDS;"

            DbAccess.Command.CommandText = sqlText
            'コマンドのクリア
            DbAccess.Command.Parameters.Clear()
            'ＳＱＬの発行
            DbAccess.Command.ExecuteNonQuery()

            '■質問票データテーブル（tbl_shitsumonhyou）
            DbAccess.Command.CommandText = "SELECT tablename FROM pg_tables WHERE tablename = @tablename"
            DbAccess.Command.Parameters.Clear()
            DbAccess.Command.Parameters.Add("@tablename", NpgsqlDbType.Varchar).Value = "tbl_shitsumonhyou"

            DbAccess.DataReader = DbAccess.Command.ExecuteReader()
            '取得できた場合
            If DbAccess.DataReader.Read = True Then
                DbAccess.DataReader.Close()
                DbAccess.Command.CommandText = "DROP table tbl_shitsumonhyou;"
                'コマンドのクリア
                DbAccess.Command.Parameters.Clear()
                'ＳＱＬの発行
                DbAccess.Command.ExecuteNonQuery()
            End If
            DbAccess.DataReader.Close()

            'コマンドのクリア
            sqlText = ""
            sqlText += "CREATE TABLE tbl_shitsumonhyou"
            sqlText += "("
            sqlText += "  contents_code varchar(10) NOT NULL,"
            sqlText += "  seqno numeric NOT NULL,"
            sqlText += "  shitsumon_bangou numeric NOT NULL,"
            sqlText += "  shitsumon_naiyou text,"
            ' In this table both touroku_nichiji and koushin_nichiji are NOT NULL, unlike most
            ' tables here, so every insert must supply both strings.
            sqlText += "  touroku_nichiji varchar(25) NOT NULL,"
            sqlText += "  tourokusya_code varchar(20),"
            sqlText += "  tourokusya_name varchar(100),"
            sqlText += "  koushin_nichiji varchar(25) NOT NULL,"
            sqlText += "  koushinsya_code varchar(20),"
            sqlText += "  koushinsya_name varchar(100),"
            sqlText += "  CONSTRAINT tbl_shitsumonhyou_pkey PRIMARY KEY (contents_code, seqno, shitsumon_bangou)"
            sqlText += ") "
            sqlText += "WITHOUT OIDS;"

            DbAccess.Command.CommandText = sqlText
            'コマンドのクリア
            DbAccess.Command.Parameters.Clear()
            'ＳＱＬの発行
            DbAccess.Command.ExecuteNonQuery()

            '■回答票データテーブル（tbl_kaitouhyou）
            DbAccess.Command.CommandText = "SELECT tablename FROM pg_tables WHERE tablename = @tablename"
            DbAccess.Command.Parameters.Clear()
            DbAccess.Command.Parameters.Add("@tablename", NpgsqlDbType.Varchar).Value = "tbl_kaitouhyou"

            DbAccess.DataReader = DbAccess.Command.ExecuteReader()
            '取得できた場合
            If DbAccess.DataReader.Read = True Then
                DbAccess.DataReader.Close()
                DbAccess.Command.CommandText = "DROP table tbl_kaitouhyou;"
                'コマンドのクリア
                DbAccess.Command.Parameters.Clear()
                'ＳＱＬの発行
                DbAccess.Command.ExecuteNonQuery()
            End If
            DbAccess.DataReader.Close()

            'コマンドのクリア
            sqlText = ""
            sqlText += "CREATE TABLE tbl_kaitouhyou"
            sqlText += "("
            sqlText += "  contents_code varchar(10) NOT NULL,"
            sqlText += "  seqno numeric NOT NULL,"
            sqlText += "  shitsumon_bangou numeric NOT NULL,"
            sqlText += "  kaitou text,"
            sqlText += "  etc text,"
            sqlText += "  touroku_nichiji varchar(25) NOT NULL,"
            sqlText += "  tourokusya_code varchar(20),"
            sqlText += "  tourokusya_name varchar(100),"
            sqlText += "  koushin_nichiji varchar(25),"
            sqlText += "  koushinsya_code varchar(20),"
            sqlText += "  koushinsya_name varchar(100),"
            ' touroku_nichiji is part of the key, so the same contents_code, seqno and
            ' shitsumon_bangou may have several rows as long as their touroku_nichiji strings
            ' differ; two inserts with an identical string collide.
            sqlText += "  CONSTRAINT tbl_kaitouhyou_pkey PRIMARY KEY (contents_code, seqno, shitsumon_bangou, touroku_nichiji)"
            sqlText += ") "
            sqlText += "WITHOUT OIDS;"

            DbAccess.Command.CommandText = sqlText
            'コマンドのクリア
            DbAccess.Command.Parameters.Clear()
            'ＳＱＬの発行
            DbAccess.Command.ExecuteNonQuery()

            '■成績データテーブル（tbl_seiseki）
            DbAccess.Command.CommandText = "SELECT tablename FROM pg_tables WHERE tablename = @tablename"
            DbAccess.Command.Parameters.Clear()
            DbAccess.Command.Parameters.Add("@tablename", NpgsqlDbType.Varchar).Value = "tbl_seiseki"

            DbAccess.DataReader = DbAccess.Command.ExecuteReader()
            '取得できた場合
            If DbAccess.DataReader.Read = True Then
                DbAccess.DataReader.Close()
                DbAccess.Command.CommandText = "DROP table tbl_seiseki;"
                'コマンドのクリア
                DbAccess.Command.Parameters.Clear()
                'ＳＱＬの発行
                DbAccess.Command.ExecuteNonQuery()
            End If
            DbAccess.DataReader.Close()

            'コマンドのクリア
            sqlText = ""
            sqlText += "CREATE TABLE tbl_seiseki"
            sqlText += "("
            sqlText += "  contents_code varchar(10) NOT NULL,"
            sqlText += "  seqno numeric NOT NULL,"
            sqlText += "  mondai_bangou numeric NOT NULL,"
            sqlText += "  user_code varchar(20) NOT NULL,"
            sqlText += "  kaisu numeric,"
            sqlText += "  tensu numeric,"
            sqlText += "  touroku_nichiji varchar(25),"
            sqlText += "  tourokusya_code varchar(20),"
            sqlText += "  tourokusya_name varchar(100),"
            sqlText += "  koushin_nichiji varchar(25),"
            sqlText += "  koushinsya_code varchar(20),"
            sqlText += "  koushinsya_name varchar(100),"
            ' The key starts with user_code, so there is one row per user for each contents_code,
            ' seqno and mondai_bangou; kaisu and tensu are nullable.
            sqlText += "  CONSTRAINT tbl_seiseki_pkey PRIMARY KEY (user_code, contents_code, seqno, mondai_bangou)"
            sqlText += ") "
            sqlText += "WITHOUT OIDS;"

            DbAccess.Command.CommandText = sqlText
            'コマンドのクリア
            DbAccess.Command.Parameters.Clear()
            'ＳＱＬの発行
            DbAccess.Command.ExecuteNonQuery()

            '■担当者データ（tbl_tantousya）
            DbAccess.Command.CommandText = "SELECT tablename FROM pg_tables WHERE tablename = @tablename"
            DbAccess.Command.Parameters.Clear()
            DbAccess.Command.Parameters.Add("@tablename", NpgsqlDbType.Varchar).Value = "tbl_tantousya"

            DbAccess.DataReader = DbAccess.Command.ExecuteReader()
            '取得できた場合
            If DbAccess.DataReader.Read = True Then
                DbAccess.DataReader.Close()
                DbAccess.Command.CommandText = "DROP table tbl_tantousya;"
                'コマンドのクリア
                DbAccess.Command.Parameters.Clear()
                'ＳＱＬの発行
                DbAccess.Command.ExecuteNonQuery()
            End If
            DbAccess.DataReader.Close()

            'コマンドのクリア
            sqlText = ""
            ' tbl_tantousya, tbl_user and tbl_admin share most of their columns and each is keyed
            ' on a single code column; tbl_user adds user_id and last_access_date.
            sqlText += "CREATE TABLE tbl_tantousya"
            sqlText += "("
            sqlText += "  tantousya_code varchar(20) NOT NULL,"
            sqlText += "  tantousya_name varchar(100),"
            sqlText += "  yomigana varchar(100),"
            sqlText += "  password varchar(20),"
            sqlText += "  seinengappi varchar(10),"
            sqlText += "  syozoku varchar(100),"
            sqlText += "  mail1 varchar(100),"
            sqlText += "  url1 varchar(100),"
            sqlText += "  tel1 varchar(30),"
            sqlText += "  fax1 varchar(30),"
            sqlText += "  yubin1 varchar(10),"
            sqlText += "  address1_1 varchar(100),"
            sqlText += "  address1_2 varchar(100),"
            sqlText += "  address1_3 varchar(100),"
            sqlText += "  touroku_nichiji varchar(25),"
            sqlText += "  tourokusya_code varchar(20),"
            sqlText += "  tourokusya_name varchar(100),"
            sqlText += "  koushin_nichiji varchar(25),"
            sqlText += "  koushinsya_code varchar(20),"
            sqlText += "  koushinsya_name varchar(100),"
            sqlText += "  CONSTRAINT tbl_tantousya_pkey PRIMARY KEY (tantousya_code)"
            sqlText += ") "
            sqlText += "WITHOUT OIDS;"

            DbAccess.Command.CommandText = sqlText
            'コマンドのクリア
            DbAccess.Command.Parameters.Clear()
            'ＳＱＬの発行
            DbAccess.Command.ExecuteNonQuery()

            '■ユーザーデータ（tbl_user）
            DbAccess.Command.CommandText = "SELECT tablename FROM pg_tables WHERE tablename = @tablename"
            DbAccess.Command.Parameters.Clear()
            DbAccess.Command.Parameters.Add("@tablename", NpgsqlDbType.Varchar).Value = "tbl_user"

            DbAccess.DataReader = DbAccess.Command.ExecuteReader()
            '取得できた場合
            If DbAccess.DataReader.Read = True Then
                DbAccess.DataReader.Close()
                DbAccess.Command.CommandText = "DROP table tbl_user;"
                'コマンドのクリア
                DbAccess.Command.Parameters.Clear()
                'ＳＱＬの発行
                DbAccess.Command.ExecuteNonQuery()
            End If
            DbAccess.DataReader.Close()

            'コマンドのクリア
            sqlText = ""
            sqlText += "CREATE TABLE tbl_user"
            sqlText += "("
            sqlText += "  user_code varchar(20) NOT NULL,"
            sqlText += "  user_name varchar(100),"
            sqlText += "  yomigana varchar(100),"
            sqlText += "  password varchar(20),"
            sqlText += "  seinengappi varchar(10),"
            ' user_id is a separate nullable column with no unique constraint; only user_code is
            ' the key.
            sqlText += "  user_id varchar(20),"
            sqlText += "  syozoku varchar(100),"
            sqlText += "  mail1 varchar(100),"
            sqlText += "  url1 varchar(100),"
            sqlText += "  tel1 varchar(30),"
            sqlText += "  fax1 varchar(30),"
            sqlText += "  yubin1 varchar(10),"
            sqlText += "  address1_1 varchar(100),"
            sqlText += "  address1_2 varchar(100),"
            sqlText += "  address1_3 varchar(100),"
            sqlText += "  last_access_date varchar(25),"
            sqlText += "  touroku_nichiji varchar(25),"
            sqlText += "  tourokusya_code varchar(20),"
            sqlText += "  tourokusya_name varchar(100),"
            sqlText += "  koushin_nichiji varchar(25),"
            sqlText += "  koushinsya_code varchar(20),"
            sqlText += "  koushinsya_name varchar(100),"
            sqlText += "  CONSTRAINT tbl_user_pkey PRIMARY KEY (user_code)"
            sqlText += ") "
            sqlText += "WITHOUT OIDS;"

            DbAccess.Command.CommandText = sqlText
            'コマンドのクリア
            DbAccess.Command.Parameters.Clear()
            'ＳＱＬの発行
            DbAccess.Command.ExecuteNonQuery()

            '■管理者データ（tbl_admin）
            DbAccess.Command.CommandText = "SELECT tablename FROM pg_tables WHERE tablename = @tablename"
            DbAccess.Command.Parameters.Clear()
            DbAccess.Command.Parameters.Add("@tablename", NpgsqlDbType.Varchar).Value = "tbl_admin"

            DbAccess.DataReader = DbAccess.Command.ExecuteReader()
            '取得できた場合
            If DbAccess.DataReader.Read = True Then
                DbAccess.DataReader.Close()
                DbAccess.Command.CommandText = "DROP table tbl_admin;"
                'コマンドのクリア
                DbAccess.Command.Parameters.Clear()
                'ＳＱＬの発行
                DbAccess.Command.ExecuteNonQuery()
            End If
            DbAccess.DataReader.Close()

            'コマンドのクリア
            sqlText = ""
            sqlText += "CREATE TABLE tbl_admin"
            sqlText += "("
            sqlText += "  kanrisya_code varchar(20) NOT NULL,"
            sqlText += "  kanrisya_name varchar(100),"
            sqlText += "  yomigana varchar(100),"
            sqlText += "  password varchar(20),"
            sqlText += "  seinengappi varchar(10),"
            sqlText += "  syozoku varchar(100),"
            sqlText += "  mail1 varchar(100),"
            sqlText += "  url1 varchar(100),"
            sqlText += "  tel1 varchar(30),"
            sqlText += "  fax1 varchar(30),"
            sqlText += "  yubin1 varchar(10),"
            sqlText += "  address1_1 varchar(100),"
            sqlText += "  address1_2 varchar(100),"
            sqlText += "  address1_3 varchar(100),"
            sqlText += "  touroku_nichiji varchar(25),"
            sqlText += "  tourokusya_code varchar(20),"
            sqlText += "  tourokusya_name varchar(100),"
            sqlText += "  koushin_nichiji varchar(25),"
            sqlText += "  koushinsya_code varchar(20),"
            sqlText += "  koushinsya_name varchar(100),"
            sqlText += "  CONSTRAINT tbl_admin_pkey PRIMARY KEY (kanrisya_code)"
            sqlText += ") "
            sqlText += "WITHOUT OIDS;"

            DbAccess.Command.CommandText = sqlText
            'コマンドのクリア
            DbAccess.Command.Parameters.Clear()
            'ＳＱＬの発行
            DbAccess.Command.ExecuteNonQuery()
            ' Reached only when every statement above succeeded; this is the sole place the result
            ' becomes True.
            CreateTable = True

        Catch ex As Exception
            ' Only the first failing statement is reported; the tables after it in the sequence
            ' are not attempted.
            MsgBox("テーブルの作成に失敗しました。" & ControlChars.CrLf & ControlChars.CrLf & Err.Number & Err.Description, MsgBoxStyle.Exclamation, "テーブル作成失敗")
        Finally
            'データベースとの切断
            DbAccess.Close()
        End Try

        'ステータスバーへの表示
        StatusBar1.Panels(0).Text = ""
        ' Cursor and status bar are reset on success and on failure alike, because this runs after
        ' the Try whichever path was taken.
        Me.Cursor = Cursors.Default
    End Function

    '-------------------------------------------------------------------------------
    '　機能：接続テストボタンのクリック処理
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub btnConnectionTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionTest.Click

        ' Unlike Create and Drop, the test connects to the typed database name, so success shows
        ' that the server, the credentials and that database all work together. No box check runs
        ' first; empty boxes go into the connection string as they are and the failure message
        ' shows the driver's description.
        Me.Cursor = Cursors.WaitCursor
        'ステータスバーへの表示
        StatusBar1.Panels(0).Text = "データベース接続テスト中。しばらくお待ち下さい..."

        'コマンドオブジェクトの設定
        Dim DbAccess As New DataBaseAccess( _
                    "Server=" & Me.txtDataSource.Text & " ;Port=" & Me.txtPort.Text & _
                     ";User Id=" & Me.txtUserName.Text & ";Password=" & Me.txtPassWord.Text & _
                     ";Database=" & Me.txtDataBaseName.Text & ";Encoding=" & Encoding & ";")

        'データベースに接続できるかどうかを試してみる
        Try
            'データベースにコネクション
            DbAccess.Connection.Open()
            MsgBox("データベースとの接続が成功しました。", MsgBoxStyle.Information, "ＤＢ接続成功")
        Catch ex As Exception
            MsgBox("データベースとの接続に失敗しました。" & ControlChars.CrLf & ControlChars.CrLf & Err.Description, MsgBoxStyle.Exclamation, "ＤＢ接続失敗")
        Finally
            'データベースとの切断
            DbAccess.Close()
        End Try

        'ステータスバーへの表示
        StatusBar1.Panels(0).Text = ""
        Me.Cursor = Cursors.Default
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：確定ボタンのクリック処理
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Writes the five box values and the outer Encoding into config.xml, resolved against the
        ' current working directory. The outer variables are not changed here; they change only
        ' when the form closes.
        Dim xmlDoc As New System.Xml.XmlDocument

        Me.Cursor = Cursors.WaitCursor
        'ステータスバーへの表示
        StatusBar1.Panels(0).Text = "ファイルを保存中です。しばらくお待ち下さい..."

        'ファイルの存在チェック
        If File.Exists("config.xml") = False Then
            ' A missing file is reported rather than created, so config.xml must exist before
            ' saving.
            StatusBar1.Panels(0).Text = ""
            Me.Cursor = Cursors.Default
            MsgBox("設定ファイルが見つかりません。", MsgBoxStyle.Critical, "設定情報ファイル読み込みエラー")
            Exit Sub
        End If

        'ファイルの読込
        xmlDoc.Load("config.xml")

        'タグで検索した場合、複数のノードを取得するので
        '配列で受ける
        Dim xElmList As System.Xml.XmlNodeList = xmlDoc.GetElementsByTagName("設定情報")
        '１個目のノードを取り出す
        Dim xEnv As System.Xml.XmlElement = CType(xElmList.Item(0), System.Xml.XmlElement)

        'ノードが取得できない場合
        If xElmList Is Nothing Or xElmList.Count <= 0 Then
            ' Only the first 設定情報 element is used; xEnv was taken from item 0 above, and with no
            ' such element the message below is shown and nothing is written.
            StatusBar1.Panels(0).Text = ""
            Me.Cursor = Cursors.Default
            MsgBox("設定ファイルを読み込めません。" & ControlChars.CrLf & _
                   "ファイル形式に不備がある可能性があります。", MsgBoxStyle.Critical, "設定情報ファイル読み込みエラー")
            Exit Sub
        End If

        'データソース
        '存在しなければ要素を追加し、存在していればその値を更新する
        If xEnv.Item("Server") Is Nothing Then
            ' For each key: if the first settings element lacks that child, a new element is
            ' appended to the document root; otherwise the existing child's text is replaced.
            ' Values are written without further trimming.
            xmlDoc.DocumentElement.AppendChild(xmlDoc.CreateElement("Server")).InnerText = Me.txtDataSource.Text
        Else
            xEnv.Item("Server").InnerText = Me.txtDataSource.Text
        End If
        'ポート

        If xEnv.Item("Port") Is Nothing Then
            xmlDoc.DocumentElement.AppendChild(xmlDoc.CreateElement("Port")).InnerText = Me.txtPort.Text
        Else
            xEnv.Item("Port").InnerText = Me.txtPort.Text
        End If
        'ユーザＩＤ

        If xEnv.Item("UserId") Is Nothing Then
            xmlDoc.DocumentElement.AppendChild(xmlDoc.CreateElement("UserId")).InnerText = Me.txtUserName.Text
        Else
            xEnv.Item("UserId").InnerText = Me.txtUserName.Text
        End If
        'パスワード
        If xEnv.Item("Password") Is Nothing Then
            xmlDoc.DocumentElement.AppendChild(xmlDoc.CreateElement("Password")).InnerText = Me.txtPassWord.Text
        Else
            xEnv.Item("Password").InnerText = Me.txtPassWord.Text
        End If
        'データベース名
        If xEnv.Item("Database") Is Nothing Then
            xmlDoc.DocumentElement.AppendChild(xmlDoc.CreateElement("Database")).InnerText = Me.txtDataBaseName.Text
        Else
            xEnv.Item("Database").InnerText = Me.txtDataBaseName.Text
        End If
        'エンコーディング
        If xEnv.Item("Encoding") Is Nothing Then
            ' Encoding has no box, so the value already held outside the form is written back
            ' unchanged.
            xmlDoc.DocumentElement.AppendChild(xmlDoc.CreateElement("Encoding")).InnerText = Encoding
        Else
            xEnv.Item("Encoding").InnerText = Encoding
        End If

        ' Save overwrites config.xml with the whole loaded document, so elements other than the
        ' six handled above are kept.
        xmlDoc.Save("config.xml")

        StatusBar1.Panels(0).Text = ""
        Me.Cursor = Cursors.Default
        MsgBox("設定ファイルに保存しました。", MsgBoxStyle.Information, "設定保存完了")

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：Vacuumボタンのクリック処理
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub btnVacuum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVacuum.Click
        ' Runs a plain VACUUM on the typed database after a Yes/No prompt whose default is No.
        Dim strVacuumSql As String

        '開始確認メッセージ
        If MsgBox("データベース内のデータを整理します。この処理には、しばらく時間がかかります。" & ControlChars.CrLf & _
                  "データベース内のデータの整理を始めますか？", _
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "データ整理開始確認") = MsgBoxResult.No Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        'ステータスバーへの表示
        StatusBar1.Panels(0).Text = "データベース内のデータを整理中です。しばらくお待ち下さい..."
        ' Refresh repaints the form so the status text and cursor are visible before
        ' ExecuteNonQuery blocks the UI thread.
        Refresh()

        'データベース内のデータを整理する（VACUUM）
        strVacuumSql = "VACUUM"

        'コマンドオブジェクトの設定
        Dim DbAccess As New DataBaseAccess( _
                    "Server=" & Me.txtDataSource.Text & " ;Port=" & Me.txtPort.Text & _
                     ";User Id=" & Me.txtUserName.Text & ";Password=" & Me.txtPassWord.Text & _
                     ";Database=" & Me.txtDataBaseName.Text & ";Encoding=" & Encoding & ";")

        'コマンドのクリア
        DbAccess.Command.CommandText = strVacuumSql
        ' No parameters and no explicit transaction are used, which matters because VACUUM cannot
        ' run inside a transaction block.
        DbAccess.Command.Parameters.Clear()

        Try
            'データベースにコネクション
            DbAccess.Connection.Open()

            'ＳＱＬの発行
            DbAccess.Command.ExecuteNonQuery()

            MsgBox("データベース内のデータを整理しました。", MsgBoxStyle.Information, "データ整理完了")

        Catch ex As Exception
            ' This Exit Sub still runs the Finally, so the connection is closed and cursor and
            ' status bar are reset on both outcomes.
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" & ControlChars.CrLf & ControlChars.CrLf & Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation, "エラー発生")
            Exit Sub
        Finally
            'データベースとの切断
            DbAccess.Close()

            'ステータスバーへの表示
            StatusBar1.Panels(0).Text = ""
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：各コントロールのメッセージ表示制御（表示）
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub ShowMessage(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnConnectionTest.GotFocus, btnCreateDB.GotFocus, btnDropDB.GotFocus, _
                btnSave.GotFocus, btnVacuum.GotFocus, _
                txtDataBaseName.GotFocus, txtDataSource.GotFocus, txtPassWord.GotFocus, _
                txtPort.GotFocus, txtUserName.GotFocus

        ' The status bar mirrors the focused control's tooltip, so each control's help text is
        ' kept only in ToolTip1 and shown wherever GetToolTip finds it.
        StatusBar1.Panels(0).Text = ToolTip1.GetToolTip(CType(sender, Control))

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：各コントロールのメッセージ表示制御（クリア）
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub ClearMessage(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnConnectionTest.LostFocus, btnCreateDB.LostFocus, btnDropDB.LostFocus, _
                btnSave.LostFocus, btnVacuum.LostFocus, _
                txtDataBaseName.LostFocus, txtDataSource.LostFocus, txtPassWord.LostFocus, _
                txtPort.LostFocus, txtUserName.LostFocus

        ' sender is Object, so .text is a late-bound call resolved at run time; every listed
        ' control, buttons and the password box included, has its text trimmed on losing focus.
        ' Example: typing " 5432 " into txtPort leaves "5432" once focus moves on.
        sender.text = Trim(sender.text)
        StatusBar1.Panels(0).Text = ""

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：各コントロールのMouseHoverの動作定義
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub ButtonMouseHover(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnConnectionTest.MouseHover, btnCreateDB.MouseHover, btnDropDB.MouseHover, _
                btnEnd.MouseHover, btnSave.MouseHover, btnVacuum.MouseHover

        sender.BackColor = Color.Moccasin
        StatusBar1.Panels(0).Text = ToolTip1.GetToolTip(CType(sender, Control))

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：各コントロールのMouseLeaveの動作定義
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub ButtonMouseLeave(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnConnectionTest.MouseLeave, btnCreateDB.MouseLeave, btnDropDB.MouseLeave, _
                btnEnd.MouseLeave, btnSave.MouseLeave, btnVacuum.MouseLeave

        ' Leave always sets LightCyan, whatever colour the button had before the hover set
        ' Moccasin.
        sender.BackColor = Color.LightCyan
        StatusBar1.Panels(0).Text = ""

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：閉じるボタンのクリック処理
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click

        Me.Cursor = Cursors.WaitCursor
        ' Closing leads to the Closed handler, which copies the box values into the outer
        ' variables.
        Me.Close()
        Me.Cursor = Cursors.Default

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：Dropボタンのクリック処理
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub btnDropDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDropDB.Click
        ' Drop flow: connect to template1, since a database cannot be dropped by a session
        ' connected to it, confirm the name exists in pg_database, ask with No as default, then
        ' run DROP DATABASE. No box check runs first.
        Dim strSelectSql As String

        'コマンドオブジェクトの設定
        Dim DbAccess As New DataBaseAccess( _
                "Server=" & Me.txtDataSource.Text & " ;Port=" & Me.txtPort.Text & _
                 ";User Id=" & Me.txtUserName.Text & ";Password=" & Me.txtPassWord.Text & _
                 ";Database=template1;Encoding=" & Encoding & ";")

        'コマンドのクリア
        strSelectSql = ""
        'データベース存在チェック用sql文
        strSelectSql += "SELECT datname FROM pg_database WHERE datname = @datname"
        'コマンドのクリア
        DbAccess.Command.CommandText = strSelectSql
        ' The name is matched exactly as typed, without Trim, against pg_database.datname.
        DbAccess.Command.Parameters.Add("@datname", NpgsqlDbType.Varchar).Value = Me.txtDataBaseName.Text

        Try
            'データベースにコネクション
            DbAccess.Connection.Open()
            'ＳＱＬの発行
            DbAccess.DataReader = DbAccess.Command.ExecuteReader()
            'データベースの存在チェック
            If DbAccess.DataReader.Read = False Then
                ' Exit Sub inside the Try still runs the Finally, which closes DbAccess and resets
                ' the status bar and cursor.
                MsgBox("指定されたデータベースは存在しません。", MsgBoxStyle.Critical, "ＤＢ未存在")
                Exit Sub
            End If

            'データリーダーのクローズ
            DbAccess.DataReader.Close()
            '削除確認メッセージ
            If MsgBox("指定されたデータベースを削除します。" & ControlChars.CrLf & _
                      "登録されている内容もすべて削除されます。" & ControlChars.CrLf & ControlChars.CrLf & _
                      "本当にこのデータベースを削除してよろしいですか？", _
                   MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "データベースの削除確認") = MsgBoxResult.No Then
                Exit Sub
            End If

            'ステータスバーへの表示
            StatusBar1.Panels(0).Text = "データベースを削除しています。しばらくお待ち下さい..."
            ' The wait cursor is set only after the confirmation dialog closes, so it is not shown
            ' while the user decides.
            Me.Cursor = Cursors.WaitCursor

            'コマンドのクリア
            strSelectSql = ""
            ' Same quoting as CREATE DATABASE: double-quoted with embedded quotes doubled; the
            ' parameter list is then cleared because DROP takes none.
            strSelectSql += "DROP DATABASE """ & Replace(Me.txtDataBaseName.Text, """", """""") & """"
            'コマンドのクリア
            DbAccess.Command.CommandText = strSelectSql
            DbAccess.Command.Parameters.Clear()
            'ＳＱＬの発行
            DbAccess.Command.ExecuteNonQuery()

        Catch ex As Exception
            ' Every failure in this Try, whether the Open, the lookup or the DROP itself, shows
            ' this same wording with the driver's description.
            MsgBox("データベースとの接続に失敗しました。" & ControlChars.CrLf & ControlChars.CrLf & Err.Description, MsgBoxStyle.Exclamation, "ＤＢ接続失敗")
            Exit Sub
        Finally
            'データベースとの切断
            DbAccess.Close()

            'ステータスバーへの表示
            StatusBar1.Panels(0).Text = ""
            Me.Cursor = Cursors.Default
        End Try

        'データベース名のクリア
        Me.txtDataBaseName.Text = ""

        'ステータスバーへの表示
        StatusBar1.Panels(0).Text = ""
        ' Reached only after the DROP succeeded; the name box was emptied just above, so Closed
        ' later stores that empty name in Database and a following Save writes it to config.xml.
        Me.Cursor = Cursors.Default

        MsgBox("データベースを削除しました。", MsgBoxStyle.Information, "ＤＢ削除完了")

    End Sub
    '</system>
#End Region

End Class
