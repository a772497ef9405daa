Option Explicit On 

Imports System
Imports System.Web.Mail
Imports System.IO
Imports System.Configuration  'アプリケーション設定ファイルを利用するときに必要

''' <summary>
''' Reply-posting page for one BBS thread. On the first request it loads the parent post by its
''' three query-string keys and quotes it into the form. On the click it inserts the reply, plus an
''' optional notification subscription, in one transaction. After commit it starts a thread that
''' mails every subscriber of the thread. Each method creates its own DataBaseAccess and closes it
''' in Finally.
''' </summary>
Public Class bbshenshin
    Inherits System.Web.UI.Page

#Region " Web Form デザイナで生成されたコード "

    '   Web Form デザイナーで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

    End Sub

    '   Web Form デザイナーで必要なプレースホルダ宣言です。
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        '   デザインされたコードは、InitializeComponent 呼び出しに必要です。
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request, postbacks included. Because Load precedes control events, the
    ''' encoding below has already been applied when btnHenshinToukou_Click and MailSoushin read
    ''' these boxes, so an entry "a&lt;b" is stored and mailed as "a&amp;lt;b".
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'テキスト取得
        Me.txtUser_code.Text = Server.HtmlEncode(Trim(Me.txtUser_code.Text))
        Me.txtUser_name.Text = Server.HtmlEncode(Trim(Me.txtUser_name.Text))
        Me.txtTitle.Text = Server.HtmlEncode(Trim(Me.txtTitle.Text))
        Me.txtNaiyou.Text = Server.HtmlEncode(Trim(Me.txtNaiyou.Text))
        ' Passwords are encoded but not trimmed, so leading or trailing spaces stay part of the
        ' stored value.
        Me.txtPassword.Text = Server.HtmlEncode(Me.txtPassword.Text)
        Me.txtPassword_kakunin.Text = Server.HtmlEncode(Me.txtPassword_kakunin.Text)
        Me.txtMail.Text = Server.HtmlEncode(Trim(Me.txtMail.Text))
        Me.txtMail_kakunin.Text = Server.HtmlEncode(Trim(Me.txtMail_kakunin.Text))

        'ポストバック時は処理しない
        If Me.IsPostBack Then Exit Sub

        'パラーメータのチェック（異常なアクセス）
        If Request.QueryString("contents_code") = "" Then
            ' A missing key returns Nothing, and Nothing = "" is True in VB, so absent and empty
            ' keys both take this branch. Each of the three checks shows the message, sends the
            ' parent frame to index.htm and returns before any database access.
            Me.lblMessage.Text = "パラメータがありません"
            'フレーム外へリダイレクト
            Page.RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
            Exit Sub
        End If
        If Request.QueryString("hatsugen_no") = "" Then
            Me.lblMessage.Text = "パラメータがありません"
            'フレーム外へリダイレクト
            Page.RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
            Exit Sub
        End If
        If Request.QueryString("henshin_no") = "" Then
            Me.lblMessage.Text = "パラメータがありません"
            'フレーム外へリダイレクト
            Page.RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
            Exit Sub
        End If

        'テキストセット
        Me.txtContents_code.Text = Trim(Request.QueryString("contents_code"))
        Me.txtHatsugen_no.Text = Server.HtmlEncode(Trim(Request.QueryString("hatsugen_no")))
        Me.txtHenshin_no.Text = Server.HtmlEncode(Trim(Request.QueryString("henshin_no")))

        'single record
        Dim dba As New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))
        Dim sqlSentence As String = ""
        sqlSentence = sqlSentence & "SELECT tbl_bbs.*, tbl_contents_header.contents_name"
        sqlSentence = sqlSentence & " FROM tbl_bbs"
        sqlSentence = sqlSentence & "  LEFT OUTER JOIN tbl_contents_header ON tbl_contents_header.contents_code = tbl_bbs.contents_code"
        sqlSentence = sqlSentence & " WHERE tbl_bbs.contents_code = @contents_code"
        sqlSentence = sqlSentence & "   AND tbl_bbs.hatsugen_no   = @hatsugen_no"
        sqlSentence = sqlSentence & "   AND tbl_bbs.henshin_no    = @henshin_no"
        dba.Command.CommandText = sqlSentence
        ' Binds the raw query-string values, untrimmed, while the text boxes hold trimmed ones.
        ' The Unknown type sends the two numbers untyped and leaves type resolution to the server.
        dba.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = (Request.QueryString("contents_code"))
        dba.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = (Request.QueryString("hatsugen_no"))
        dba.Command.Parameters.Add("@henshin_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = (Request.QueryString("henshin_no"))

        '読み込み
        Try
            dba.Connection.Open()
            dba.DataReader = dba.Command.ExecuteReader()

            'DB存在チェック
            If dba.DataReader.Read Then
                'DBに存在する
                Me.txtContents_name.Text = CType(dba.DataReader("contents_name"), String)
                ' Prefills the reply with the parent's title and body; this replaces the empty
                ' boxes encoded above.
                Me.txtTitle.Text = CType(dba.DataReader("title"), String)
                ' Prefixes ">" to the first line and after every CRLF, so "abc" CRLF "def" becomes
                ' ">abc" CRLF ">def". Lines split by a bare LF get no prefix.
                Me.txtNaiyou.Text = ">" & Replace(CType(dba.DataReader("naiyou"), String), vbCrLf, vbCrLf & ">")    '先頭に引用符付加
            Else
                'DBに存在しない
                Me.lblMessage.Text = "エラー：ＤＢに存在しません。"
            End If

        Catch ex As Exception
            'メッセージ
            Me.lblMessage.Text = CStr(Err.Number) & ":" & Err.Description
        Finally
            ' Runs after success and failure alike, so the connection never outlives the request.
            dba.Close()
        End Try

        '登録ボタン
        Me.btnHenshinToukou.Attributes.Add("onclick", "return confirm('この内容で登録しても宜しいですか？');")

    End Sub

    'OKクリック
    Private Sub btnHenshinToukou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHenshinToukou.Click

        'validateチェック
        If Page.IsValid = False Then Exit Sub

        '名称補完
        If Me.txtUser_name.Text = "" Then Me.txtUser_name.Text = "匿名さん"

        'SQL文定義
        Dim dba As New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))
        ' Next reply number: highest henshin_no already stored under this contents_code and
        ' hatsugen_no plus one, or 1 when no row matches. With existing 1, 2 and 3 the new reply
        ' gets 4.
        Dim lngMaxHenshin_no As Long

        '返信ID（MAX）
        Dim sqlSentence As String = ""
        sqlSentence = ""
        sqlSentence = sqlSentence & "SELECT tbl_bbs.henshin_no"
        sqlSentence = sqlSentence & " FROM tbl_bbs"
        sqlSentence = sqlSentence & " WHERE tbl_bbs.contents_code = @contents_code"
        sqlSentence = sqlSentence & "   AND tbl_bbs.hatsugen_no   = @hatsugen_no"
        sqlSentence = sqlSentence & " ORDER BY tbl_bbs.henshin_no DESC"
        sqlSentence = sqlSentence & " LIMIT 1"
        dba.Command.CommandText = sqlSentence
        ' This query binds from Request.QueryString, while the insert below binds from the text
        ' boxes.
        dba.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = (Request.QueryString("contents_code"))
        dba.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = (Request.QueryString("hatsugen_no"))

        Try
            '読み込み
            dba.Connection.Open()
            dba.DataReader = dba.Command.ExecuteReader()

            'DB存在チェック
            If dba.DataReader.Read Then
                ' The + 1 is applied late-bound to the reader's Object value before CLng converts
                ' the sum to Long.
                lngMaxHenshin_no = CLng(dba.DataReader("henshin_no") + 1)
            Else
                lngMaxHenshin_no = 1
            End If

        Catch ex As Exception
            'メッセージ
            Me.lblMessage.Text = CStr(Err.Number) & ":" & Err.Description
            ' Leaving here means no insert is attempted when the number cannot be read.
            Exit Sub
        Finally
            dba.Close()
        End Try

        '登録
        '掲示板
        sqlSentence = ""
        sqlSentence = sqlSentence & "INSERT INTO tbl_bbs "
        sqlSentence = sqlSentence & "("
        sqlSentence = sqlSentence & " contents_code,"
        sqlSentence = sqlSentence & " hatsugen_no,"
        sqlSentence = sqlSentence & " henshin_no,"
        sqlSentence = sqlSentence & " title,"
        sqlSentence = sqlSentence & " naiyou,"
        sqlSentence = sqlSentence & " user_code,"
        sqlSentence = sqlSentence & " user_name,"
        sqlSentence = sqlSentence & " mail,"
        sqlSentence = sqlSentence & " password,"
        sqlSentence = sqlSentence & " touroku_nichiji,"
        sqlSentence = sqlSentence & " tourokusya_code,"
        sqlSentence = sqlSentence & " tourokusya_name,"
        sqlSentence = sqlSentence & " koushin_nichiji,"
        sqlSentence = sqlSentence & " koushinsya_code,"
        sqlSentence = sqlSentence & " koushinsya_name"
        sqlSentence = sqlSentence & ") "
        sqlSentence = sqlSentence & "VALUES("
        sqlSentence = sqlSentence & " @contents_code,"
        sqlSentence = sqlSentence & " @hatsugen_no,"
        sqlSentence = sqlSentence & " @henshin_no,"
        sqlSentence = sqlSentence & " @title,"
        sqlSentence = sqlSentence & " @naiyou,"
        sqlSentence = sqlSentence & " @user_code,"
        sqlSentence = sqlSentence & " @user_name,"
        sqlSentence = sqlSentence & " @mail,"
        sqlSentence = sqlSentence & " @password,"
        sqlSentence = sqlSentence & " @WriteDateTime,"
        ' The registrant and updater code and name columns are filled with empty literals.
        ' @WriteDateTime feeds both the registration and the update timestamps, so they are equal.
        sqlSentence = sqlSentence & " '',"
        sqlSentence = sqlSentence & " '',"
        sqlSentence = sqlSentence & " @WriteDateTime,"
        sqlSentence = sqlSentence & " '',"
        sqlSentence = sqlSentence & " ''"
        sqlSentence = sqlSentence & ")"

        '登録
        dba.Command.CommandText = sqlSentence
        ' The command object is reused from the MAX query and still holds @contents_code and
        ' @hatsugen_no; clearing stops those names from being added twice.
        dba.Command.Parameters.Clear()
        dba.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = (Me.txtContents_code.Text)
        dba.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = (Me.txtHatsugen_no.Text)
        ' Only henshin_no is bound with an explicit Numeric type, carrying the computed Long.
        dba.Command.Parameters.Add("@henshin_no", NpgsqlTypes.NpgsqlDbType.Numeric).Value = (lngMaxHenshin_no)
        dba.Command.Parameters.Add("@title", NpgsqlTypes.NpgsqlDbType.Varchar).Value = (Me.txtTitle.Text)
        dba.Command.Parameters.Add("@naiyou", NpgsqlTypes.NpgsqlDbType.Varchar).Value = (Me.txtNaiyou.Text)
        dba.Command.Parameters.Add("@user_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = (Me.txtUser_code.Text)
        dba.Command.Parameters.Add("@user_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = (Me.txtUser_name.Text)
        dba.Command.Parameters.Add("@password", NpgsqlTypes.NpgsqlDbType.Varchar).Value = (Me.txtPassword.Text)
        dba.Command.Parameters.Add("@mail", NpgsqlTypes.NpgsqlDbType.Varchar).Value = (Me.txtMail.Text)
        ' Current local time sent as text with milliseconds, in the form year/month/day
        ' hour:minute:second.fff.
        dba.Command.Parameters.Add("@WriteDateTime", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Format(Now(), "yyyy/MM/dd HH:mm:ss.fff")

        Try
            '更新
            dba.Connection.Open()
            ' Assigning the transaction to the command puts both inserts under it, so a failing
            ' subscription insert also undoes the reply row.
            dba.Command.Transaction = dba.Connection.BeginTransaction()
            dba.Command.ExecuteNonQuery()

            'お知らせメール
            If Me.txtMail.Text <> "" Then

                sqlSentence = ""
                sqlSentence = sqlSentence & "INSERT INTO tbl_bbsmail "
                sqlSentence = sqlSentence & "("
                sqlSentence = sqlSentence & " contents_code,"
                sqlSentence = sqlSentence & " hatsugen_no,"
                sqlSentence = sqlSentence & " mail,"
                sqlSentence = sqlSentence & " user_code,"
                sqlSentence = sqlSentence & " user_name,"
                sqlSentence = sqlSentence & " password,"
                sqlSentence = sqlSentence & " touroku_nichiji,"
                sqlSentence = sqlSentence & " tourokusya_code,"
                sqlSentence = sqlSentence & " tourokusya_name,"
                sqlSentence = sqlSentence & " koushin_nichiji,"
                sqlSentence = sqlSentence & " koushinsya_code,"
                sqlSentence = sqlSentence & " koushinsya_name"
                sqlSentence = sqlSentence & ") "
                sqlSentence = sqlSentence & "VALUES("
                sqlSentence = sqlSentence & " @contents_code,"
                sqlSentence = sqlSentence & " @hatsugen_no,"
                sqlSentence = sqlSentence & " @mail,"
                sqlSentence = sqlSentence & " @user_code,"
                sqlSentence = sqlSentence & " @user_name,"
                sqlSentence = sqlSentence & " @password,"
                sqlSentence = sqlSentence & " @WriteDateTime,"
                sqlSentence = sqlSentence & " '',"
                sqlSentence = sqlSentence & " '',"
                sqlSentence = sqlSentence & " @WriteDateTime,"
                sqlSentence = sqlSentence & " '',"
                sqlSentence = sqlSentence & " ''"
                sqlSentence = sqlSentence & ")"

                'お知らせメール登録
                dba.Command.CommandText = sqlSentence
                ' Cleared again, because the reply's parameters are still attached and this
                ' statement uses a different set.
                dba.Command.Parameters.Clear()
                dba.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = (Me.txtContents_code.Text)
                dba.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = (Me.txtHatsugen_no.Text)
                dba.Command.Parameters.Add("@mail", NpgsqlTypes.NpgsqlDbType.Varchar).Value = (Me.txtMail.Text)
                dba.Command.Parameters.Add("@user_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = (Me.txtUser_code.Text)
                dba.Command.Parameters.Add("@user_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = (Me.txtUser_name.Text)
                dba.Command.Parameters.Add("@password", NpgsqlTypes.NpgsqlDbType.Varchar).Value = (Me.txtPassword.Text)
                ' Now() is evaluated again, so this timestamp can be a few milliseconds later than
                ' the reply's.
                dba.Command.Parameters.Add("@WriteDateTime", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Format(Now(), "yyyy/MM/dd HH:mm:ss.fff")

                '更新
                dba.Command.ExecuteNonQuery()

            End If

            'コミット
            dba.Command.Transaction.Commit()

            '知らせメールスレッド開始（コミット後）
            Dim thrd As System.Threading.Thread
            ' Started only after commit, so MailSoushin's own connection sees the committed
            ' subscription row, including the poster's own address if one was given. The thread
            ' runs on this page instance and reads its text boxes; the request does not wait for
            ' it.
            thrd = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf Me.MailSoushin))
            thrd.Start()

        Catch ex As Exception
            'エラー(ロールバック)
            If Not dba.Command.Transaction Is Nothing Then dba.Command.Transaction.Rollback()

            'メッセージ
            Me.lblMessage.Text = "データベース登録中にエラーが発生しました。<br>" & CStr(Err.Number) & ":" & Err.Description
            ' Returning here keeps the form enabled so the same input can be submitted again.
            Exit Sub

        Finally
            '切断
            dba.Close()

        End Try

        '登録後の画面
        Me.txtUser_code.Enabled = False
        Me.txtUser_name.Enabled = False
        Me.txtTitle.Enabled = False
        Me.txtNaiyou.Enabled = False
        Me.txtPassword.Enabled = False
        Me.txtPassword_kakunin.Enabled = False
        Me.txtMail.Enabled = False
        Me.txtMail_kakunin.Enabled = False
        Me.btnHenshinToukou.Visible = False

        ' contents_code is URL-encoded for the query and then HTML-encoded for the attribute, so
        ' "a&b" becomes "a%26b" in the href.
        Me.lblDescription.Text = "下記内容で、正常に登録されました。<br><a href='bbs.aspx?contents_code=" & Server.HtmlEncode(Server.UrlEncode(Me.txtContents_code.Text)) & "'>戻る</a>"
        Me.lblMessage.Text = "上記内容で、正常に登録されました。<br><a href='bbs.aspx?contents_code=" & Server.HtmlEncode(Server.UrlEncode(Me.txtContents_code.Text)) & "'>戻る</a>"

    End Sub

    'お知らせメール送信処理
    Public Sub MailSoushin()

        Dim dba As New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))

        '対象のお知らせメール取得
        Dim sqlSentence As String = ""
        Dim strUserCode As String = ""
        Dim strUserName As String = ""
        sqlSentence = ""
        sqlSentence = sqlSentence & "SELECT tbl_bbsmail.*"
        sqlSentence = sqlSentence & " FROM tbl_bbsmail"
        sqlSentence = sqlSentence & " WHERE tbl_bbsmail.contents_code = @contents_code"
        sqlSentence = sqlSentence & "   AND tbl_bbsmail.hatsugen_no   = @hatsugen_no"
        dba.Command.CommandText = sqlSentence
        ' Keys come from the page's text boxes, which Page_Load filled and encoded.
        dba.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = (Me.txtContents_code.Text)
        dba.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = (Me.txtHatsugen_no.Text)

        Try

            ''Pop chk Start
            Dim tcp As System.Net.Sockets.TcpClient
            Dim tcpWriter As System.IO.StreamWriter
            ' Opens TCP port 110 on the configured Pop3Server and writes USER, PASS and QUIT in
            ' one write, then flushes and closes without reading any reply. If the connect fails,
            ' control jumps to Catch before the query runs, so no mail is sent.
            tcp = New System.Net.Sockets.TcpClient() 'tcp用のクラス生成
            tcp.Connect(ConfigurationSettings.AppSettings("Pop3Server"), 110)
            tcpWriter = New System.IO.StreamWriter(tcp.GetStream())
            tcpWriter.Write("USER " & ConfigurationSettings.AppSettings("MailUserID") & vbCrLf & "PASS " & ConfigurationSettings.AppSettings("MailPassword") & vbCrLf & "QUIT" & vbCrLf)
            tcpWriter.Flush()
            tcp.Close()
            ''Pop chk End

            '読み込み
            dba.Connection.Open()
            dba.DataReader = dba.Command.ExecuteReader()

            ' One mail is built and sent per subscription row, with no deduplication of addresses.
            Do While dba.DataReader.Read()

                'ユーザコード
                If dba.DataReader("user_code") = "" Then
                    strUserCode = "-"
                    strUserName = "匿名"
                Else
                    strUserCode = CStr(dba.DataReader("user_code"))
                    strUserName = CStr(dba.DataReader("user_name"))
                End If

                '※動的変更可能
                SmtpMail.SmtpServer = ConfigurationSettings.AppSettings("SmtpServer")

                'Create a New MailMessage
                Dim Msg As New MailMessage
                ' The display name is fixed; only the address comes from configuration.
                Msg.From = "MailSender<" & ConfigurationSettings.AppSettings("MailAddress") & ">"
                ' Trimmed per row, because the recipient is the stored mail column.
                Msg.To = Trim(CStr(dba.DataReader("mail")))
                Msg.Subject = "あなたがお知らせメールを登録したＢＢＳスレッドが更新されました"

                '※HTML用
                Msg.BodyEncoding = System.Text.Encoding.UTF8
                ' The body is HTML sent as UTF-8, which is why it uses br tags for line breaks.
                Msg.BodyFormat = MailFormat.Html

                ' Body starts empty and is appended with +=. Title and contents name come from the
                ' page's text boxes, while the link is built from the HomePageUrl setting alone.
                Msg.Body += "ユーザコード　　：" & strUserCode & "<br>"
                Msg.Body += "ユーザ名　　　　：" & strUserName & " 様<br><br>"
                Msg.Body += "コンテンツコード：" & System.Web.HttpUtility.HtmlEncode(txtContents_code.Text) & "<br>"
                Msg.Body += "コンテンツ名　　：" & txtContents_name.Text & "<br>"
                Msg.Body += "発言番号　　　　：" & txtHatsugen_no.Text & "<br>"
                Msg.Body += "タイトル　　　　：" & txtTitle.Text & "<br><br>"
                Msg.Body += "上記のスレッドに返信がありましたのでお知らせいたします。<br><br>"
                Msg.Body += "リンクはこちらから<br>"
                Msg.Body += "<a href=" & ConfigurationSettings.AppSettings("HomePageUrl") & ">" & ConfigurationSettings.AppSettings("HomePageUrl") & "</a>"

                '送信
                SmtpMail.Send(Msg)

            Loop

        Catch ex As Exception
            'メッセージ
            Me.lblMessage.Text = CStr(Err.Number) & ":" & Err.Description
            Exit Sub
        Finally
            '切断
            dba.Close()
        End Try

    End Sub

End Class
