Option Explicit On

Imports System.Configuration
Imports System.Web.UI.WebControls

''' <summary>
''' Lets a visitor register or cancel a notification mail address for one bulletin board post,
''' identified by the contents_code and hatsugen_no query parameters. On the first request,
''' Page_Load checks both parameters, shows the post title and contents name, and copies the keys
''' into text boxes so that later postbacks read them from the form. On a postback, validation runs
''' before the button handlers. That includes custvPassword_ServerValidate, which compares the
''' password with any existing tbl_bbsmail row. Then btnToukou_Click inserts a row or btnKaijo_Click
''' deletes one. Each database step builds its own DataBaseAccess, opens its connection and closes
''' it in Finally, and a successful step locks the form and leaves a link back to bbs.aspx.
''' </summary>
Public Class bbsmail
    Inherits System.Web.UI.Page

#Region " Web フォーム デザイナで生成されたコード "

    'この呼び出しは Web フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Raised during page validation, so its result feeds the Page.IsValid checks at the top of
    ''' both button handlers.
    ''' </summary>
    Protected WithEvents custvPassword As CustomValidator
    Protected WithEvents lblMessage As Label
    Protected WithEvents ValidationSummary1 As ValidationSummary
    ''' <summary>
    ''' Carries the post number from the first request into every postback, already HTML encoded in
    ''' Page_Load.
    ''' </summary>
    Protected WithEvents txtHatsugen_no As TextBox
    Protected WithEvents Label15 As Label
    Protected WithEvents Label14 As Label
    Protected WithEvents Label7 As Label
    Protected WithEvents Label13 As Label
    Protected WithEvents txtPassword As TextBox
    Protected WithEvents compvMail As CompareValidator
    Protected WithEvents Label11 As Label
    Protected WithEvents revMail As RegularExpressionValidator
    Protected WithEvents compvPassword As CompareValidator
    Protected WithEvents txtTitle As TextBox
    Protected WithEvents txtMail_kakunin As TextBox
    Protected WithEvents Label5 As Label
    Protected WithEvents txtMail As TextBox
    Protected WithEvents txtPassword_kakunin As TextBox
    Protected WithEvents lblDescription As Label
    Protected WithEvents btnKaijo As Button
    Protected WithEvents lblTitle As Label
    Protected WithEvents btnToukou As Button
    Protected WithEvents Label1 As Label
    Protected WithEvents rfvMail As RequiredFieldValidator
    ''' <summary>
    ''' Carries the trimmed contents_code across postbacks; unlike the post number, it is stored
    ''' without HTML encoding.
    ''' </summary>
    Protected WithEvents txtContents_code As TextBox
    Protected WithEvents Label2 As Label
    Protected WithEvents txtContents_name As TextBox
    Protected WithEvents rfvPassword As RequiredFieldValidator

    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: この呼び出しは、Web フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

#End Region

    '-----------------------------------------------------------------
    ' ページロード
    '-----------------------------------------------------------------
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs on every request, postbacks included, so validators and handlers always see
        ' encoded, trimmed mail values. Each round trip encodes the current text again, so "a&b"
        ' becomes "a&amp;b" on the first pass.
        txtMail.Text = Server.HtmlEncode(Trim(txtMail.Text))
        txtMail_kakunin.Text = Server.HtmlEncode(Trim(txtMail_kakunin.Text))
        ' Passwords are encoded but not trimmed, and the stored value is written from this encoded
        ' text. Because of that, the comparison in custvPassword_ServerValidate sees both sides in
        ' the same form.
        txtPassword.Text = Server.HtmlEncode(txtPassword.Text)
        txtPassword_kakunin.Text = Server.HtmlEncode(txtPassword_kakunin.Text)

        ' Everything below loads display data and attaches the confirm scripts, so it runs only on
        ' the first request.
        If Me.IsPostBack Then
            Exit Sub
        End If

        '***************************************************************
        ' パラメータチェック
        '***************************************************************
        If Request.QueryString("contents_code") = "" Then
            ' With no contents_code, the startup script sends the parent frame to index.htm and
            ' the page loads nothing further.
            lblMessage.Text = "パラメータがありません"
            RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
            Exit Sub
        End If
        ' The same redirect happens when hatsugen_no is missing, so both keys must be present
        ' before any database access.
        If Request.QueryString("hatsugen_no") = "" Then
            lblMessage.Text = "パラメータがありません"
            RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
            Exit Sub
        End If

        ' Only the post number is HTML encoded here; contents_code goes into the text box trimmed
        ' but otherwise unchanged.
        txtContents_code.Text = Trim(Request.QueryString("contents_code"))
        txtHatsugen_no.Text = Server.HtmlEncode(Trim(Request.QueryString("hatsugen_no")))

        '***************************************************************
        ' データベース接続、選択、切断
        '***************************************************************
        Dim oDataBaseAccess As New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))
        ' The wrapper holds its own connection, command and reader, and Finally closes them
        ' through Close.
        Dim strSQL As String

        '***************************************************************
        ' SQL文の作成
        '***************************************************************
        strSQL = ""
        strSQL &= "SELECT tbl_bbs.*, tbl_contents_header.contents_name"
        strSQL &= " FROM tbl_bbs"
        strSQL &= "  LEFT OUTER JOIN tbl_contents_header ON tbl_contents_header.contents_code = tbl_bbs.contents_code"
        strSQL &= " WHERE tbl_bbs.contents_code = @contents_code"
        strSQL &= "   AND tbl_bbs.hatsugen_no   = @hatsugen_no"
        ' Restricts the match to the row whose henshin_no is 0 for the given contents_code and
        ' hatsugen_no.
        strSQL &= "   AND tbl_bbs.henshin_no    = 0"

        oDataBaseAccess.Command.CommandText = strSQL
        oDataBaseAccess.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Request.QueryString("contents_code")
        ' The query uses the raw query string values, not the trimmed text-box copies.
        ' NpgsqlDbType.Unknown leaves the type conversion of hatsugen_no to the server.
        oDataBaseAccess.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Request.QueryString("hatsugen_no")

        Try
            oDataBaseAccess.Connection.Open()

            oDataBaseAccess.DataReader = oDataBaseAccess.Command.ExecuteReader
            ' Only the first matching row is read; its title and the joined contents name fill the
            ' display boxes.
            If oDataBaseAccess.DataReader.Read Then
                txtContents_name.Text = CStr(oDataBaseAccess.DataReader("contents_name"))
                txtTitle.Text = CStr(oDataBaseAccess.DataReader("title"))

            Else
                ' If no row matches, the page still renders with the form usable and shows this
                ' message.
                lblMessage.Text = "エラー：ＤＢに存在しません。"
            End If

        Catch ex As Exception
            ' Inside Catch, Err carries the caught exception, so its number and description appear
            ' on the page instead of an error page.
            lblMessage.Text = Err.Number & ":" & Err.Description
        Finally
            ' Runs whether the read succeeded or threw, so the connection is released on every
            ' path.
            oDataBaseAccess.Close()
        End Try

        'クライアントスクリプトの追加
        btnToukou.Attributes.Add("onclick", "return confirm('この内容で登録しても宜しいですか？');")
        ' Both confirm prompts are attached only on the first request. WebControl attributes are
        ' kept in view state, so they persist across postbacks.
        btnKaijo.Attributes.Add("onclick", "return confirm('お知らせメールを解除しても宜しいですか？');")
    End Sub

    '-----------------------------------------------------------------
    ' 登録ボタンクリック時処理
    '-----------------------------------------------------------------
    Private Sub btnToukou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToukou.Click
        ' Stops if any validator failed, including a password that does not match an existing
        ' registration.
        If Not Page.IsValid Then Exit Sub

        '-----------------------------------------------------------------
        ' お知らせメール情報登録の関数が追加されたため、この処理を追加しました。
        ' 2003.01.15
        '-----------------------------------------------------------------
        If IsExistTable("tbl_bbsmail", "contents_code", "contents_code", txtContents_code.Text, _
            "hatsugen_no", txtHatsugen_no.Text, _
            "mail", txtMail.Text, "", "", "", "", "") = False Then
        Else
            ' When IsExistTable returns anything but False, the insert is skipped and the success
            ' display below is shown anyway, so registering the same address twice does not add a
            ' second row.
            GoTo SkipInsert
        End If

        '***************************************************************
        ' データベース接続、選択、切断
        '***************************************************************
        Dim oDataBaseAccess As New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))
        Dim strSQL As String


        '-----------------------------------------------------------------
        ' 更新データの組み立て
        '-----------------------------------------------------------------
        '***************************************************************
        ' SQL文の作成
        '***************************************************************
        strSQL = ""
        '-----------------------------------------------------------------
        strSQL = ""
        strSQL &= "INSERT INTO tbl_bbsmail "
        strSQL &= "("
        strSQL &= " contents_code,"
        strSQL &= " hatsugen_no,"
        strSQL &= " mail,"
        strSQL &= " user_code,"
        strSQL &= " user_name,"
        strSQL &= " password,"
        strSQL &= " touroku_nichiji,"
        strSQL &= " tourokusya_code,"
        strSQL &= " tourokusya_name,"
        strSQL &= " koushin_nichiji,"
        strSQL &= " koushinsya_code,"
        strSQL &= " koushinsya_name"
        strSQL &= ") "
        strSQL &= "VALUES("
        strSQL &= " @contents_code,"
        strSQL &= " @hatsugen_no,"
        strSQL &= " @mail,"
        strSQL &= " @user_code,"
        strSQL &= " @user_name,"
        strSQL &= " @password,"
        strSQL &= " @WriteDateTime,"
        strSQL &= " '',"
        strSQL &= " '',"
        strSQL &= " @WriteDateTime,"
        strSQL &= " '',"
        strSQL &= " ''"
        strSQL &= ")"
        '-----------------------------------------------------------------

        oDataBaseAccess.Command.CommandText = strSQL
        ' Guarantees that the command holds only the parameters added below.
        oDataBaseAccess.Command.Parameters.Clear()
        oDataBaseAccess.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
        oDataBaseAccess.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtHatsugen_no.Text
        oDataBaseAccess.Command.Parameters.Add("@mail", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtMail.Text
        oDataBaseAccess.Command.Parameters.Add("@user_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""
        oDataBaseAccess.Command.Parameters.Add("@user_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""
        oDataBaseAccess.Command.Parameters.Add("@password", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtPassword.Text
        ' One formatted string, with milliseconds, fills both touroku_nichiji and koushin_nichiji,
        ' so a new row has equal creation and update times. The registrant and updater code and
        ' name columns are written as empty literals.
        oDataBaseAccess.Command.Parameters.Add("@WriteDateTime", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Format(Now, "yyyy/MM/dd HH:mm:ss.fff")

        '-----------------------------------------------------------------
        ' データベース更新実行
        '-----------------------------------------------------------------
        Try
            'データベースオープンとトランザクション開始
            oDataBaseAccess.Connection.Open()
            ' Assigning the transaction to the command makes ExecuteNonQuery run inside it. If
            ' Open throws, Transaction stays Nothing and the rollback guard in Catch skips it.
            oDataBaseAccess.Command.Transaction = oDataBaseAccess.Connection.BeginTransaction

            'データベース更新実行
            oDataBaseAccess.Command.ExecuteNonQuery()

            'データベースコミット
            oDataBaseAccess.Command.Transaction.Commit()

        Catch ex As Exception
            'データベースロールバック
            If Not oDataBaseAccess.Command.Transaction Is Nothing Then oDataBaseAccess.Command.Transaction.Rollback()

            ' The form stays editable after a failure, so the user can retry; only success locks
            ' it.
            lblMessage.Text = "データベース登録中にエラーが発生しました。<br>" & Err.Number & ":" & Err.Description
            ' Finally still runs after this Exit Sub, closing the connection before the handler
            ' returns.
            Exit Sub

        Finally
            oDataBaseAccess.Close()

        End Try

' Reached after a successful insert and also when the address was already registered.
SkipInsert:

        ' Disabling the inputs and hiding both buttons stops another submit from this page.
        txtTitle.Enabled = False
        txtPassword.Enabled = False
        txtPassword_kakunin.Enabled = False
        txtMail.Enabled = False
        txtMail_kakunin.Enabled = False

        btnToukou.Visible = False
        btnKaijo.Visible = False

        ' The contents_code is URL encoded for the query string and then HTML encoded for the href
        ' attribute. For example, "a b" becomes "a+b", which HTML encoding leaves unchanged.
        lblDescription.Text = "下記内容で、正常に登録されました。<br>" & _
         "<a href='bbs.aspx?contents_code=" & Server.HtmlEncode(Server.UrlEncode(txtContents_code.Text)) & "'>戻る</a>"

        lblMessage.Text = "上記内容で、正常に登録されました。<br>" & _
         "<a href='bbs.aspx?contents_code=" & Server.HtmlEncode(Server.UrlEncode(txtContents_code.Text)) & "'>戻る</a>"

    End Sub

    '-----------------------------------------------------------------
    ' パスワード存在チェック バリデータサーバ処理
    '-----------------------------------------------------------------
    Private Sub custvPassword_ServerValidate(ByVal source As Object, ByVal args As System.Web.UI.WebControls.ServerValidateEventArgs) Handles custvPassword.ServerValidate

        '***************************************************************
        ' データベース接続、選択、切断
        '***************************************************************
        Dim oDataBaseAccess As New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))
        ' Each validation opens a separate connection from the one used later by the button
        ' handler.
        Dim strSQL As String

        '***************************************************************
        ' SQL文の作成
        '***************************************************************
        strSQL = ""
        strSQL &= "SELECT *"
        strSQL &= " FROM tbl_bbsmail"
        strSQL &= " WHERE tbl_bbsmail.contents_code = @contents_code"
        strSQL &= "   AND tbl_bbsmail.hatsugen_no   = @hatsugen_no"
        ' The key is the same triple that btnToukou_Click inserts and btnKaijo_Click deletes.
        strSQL &= "   AND tbl_bbsmail.mail          = @mail"

        oDataBaseAccess.Command.CommandText = strSQL
        '-----------------------------------------------------------------
        oDataBaseAccess.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
        oDataBaseAccess.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtHatsugen_no.Text
        oDataBaseAccess.Command.Parameters.Add("@mail", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtMail.Text

        Try
            oDataBaseAccess.Connection.Open()

            oDataBaseAccess.DataReader = oDataBaseAccess.Command.ExecuteReader
            ' Only the first matching row's password is checked.
            If oDataBaseAccess.DataReader.Read Then
                'パスワードは未入力可のため、未登録の場合は空白と比較する
                Dim strStoredPassword As String = ""
                ' A NULL stored password counts as "", so a blank entry matches it, while any
                ' non-blank entry fails.
                If Not IsDBNull(oDataBaseAccess.DataReader("password")) Then
                    strStoredPassword = CStr(oDataBaseAccess.DataReader("password"))
                End If
                If txtPassword.Text = strStoredPassword Then
                    args.IsValid = True '正常
                Else
                    args.IsValid = False
                End If
            Else
                ' With no row, both buttons pass validation. Registering then inserts, and
                ' cancelling deletes nothing yet still shows the success message.
                args.IsValid = True '無い場合は登録処理へすすむため、正常とする
            End If

        Catch ex As Exception
            ' On an exception, args.IsValid is not assigned here, so it keeps the value
            ' ServerValidateEventArgs started with, and only the error text is shown.
            lblMessage.Text = Err.Number & ":" & Err.Description
        Finally
            oDataBaseAccess.Close()
        End Try

    End Sub

    '-----------------------------------------------------------------
    ' 解除ボタンクリック時処理
    '-----------------------------------------------------------------
    Private Sub btnKaijo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKaijo.Click
        ' The password check in custvPassword_ServerValidate must pass before the delete can run.
        If Not Page.IsValid Then Exit Sub

        '***************************************************************
        ' データベース接続、選択、切断
        '***************************************************************
        Dim oDataBaseAccess As New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))
        Dim strSQL As String


        '-----------------------------------------------------------------
        ' 更新データの組み立て
        '-----------------------------------------------------------------
        '***************************************************************
        ' SQL文の作成
        '***************************************************************
        strSQL = ""
        '-----------------------------------------------------------------
        strSQL = ""
        strSQL &= "DELETE FROM tbl_bbsmail"
        strSQL &= " WHERE tbl_bbsmail.contents_code = @contents_code"
        strSQL &= "   AND tbl_bbsmail.hatsugen_no   = @hatsugen_no"
        ' The delete matches on contents_code, hatsugen_no and mail; the password is checked only
        ' by the validator, not in this SQL.
        strSQL &= "   AND tbl_bbsmail.mail          = @mail"
        '-----------------------------------------------------------------

        oDataBaseAccess.Command.CommandText = strSQL
        ' Guarantees that the command holds only the three key parameters below.
        oDataBaseAccess.Command.Parameters.Clear()
        oDataBaseAccess.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
        oDataBaseAccess.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtHatsugen_no.Text
        oDataBaseAccess.Command.Parameters.Add("@mail", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtMail.Text

        '-----------------------------------------------------------------
        ' データベース更新実行
        '-----------------------------------------------------------------
        Try
            'データベースオープンとトランザクション開始
            oDataBaseAccess.Connection.Open()
            ' As in the insert, the delete runs inside a transaction, which is rolled back in
            ' Catch only if it was started.
            oDataBaseAccess.Command.Transaction = oDataBaseAccess.Connection.BeginTransaction

            'データベース更新実行
            oDataBaseAccess.Command.ExecuteNonQuery()

            'データベースコミット
            oDataBaseAccess.Command.Transaction.Commit()

        Catch ex As Exception
            'データベースロールバック
            If Not oDataBaseAccess.Command.Transaction Is Nothing Then oDataBaseAccess.Command.Transaction.Rollback()

            ' The message text is the same one the insert path uses, and the form stays editable
            ' for a retry.
            lblMessage.Text = "データベース登録中にエラーが発生しました。<br>" & Err.Number & ":" & Err.Description
            Exit Sub

        Finally
            ' Closes the connection even after the Exit Sub in Catch.
            oDataBaseAccess.Close()

        End Try


        ' Success locks the form the same way as after registration.
        txtTitle.Enabled = False
        txtPassword.Enabled = False
        txtPassword_kakunin.Enabled = False
        txtMail.Enabled = False
        txtMail_kakunin.Enabled = False

        btnToukou.Visible = False
        btnKaijo.Visible = False

        ' The back link is built exactly as in btnToukou_Click, with URL encoding first and HTML
        ' encoding second.
        lblDescription.Text = "下記内容で、正常に解除されました。<br>" & _
         "<a href='bbs.aspx?contents_code=" & Server.HtmlEncode(Server.UrlEncode(txtContents_code.Text)) & "'>戻る</a>"

        lblMessage.Text = "上記内容で、正常に解除されました。<br>" & _
         "<a href='bbs.aspx?contents_code=" & Server.HtmlEncode(Server.UrlEncode(txtContents_code.Text)) & "'>戻る</a>"

    End Sub

End Class
