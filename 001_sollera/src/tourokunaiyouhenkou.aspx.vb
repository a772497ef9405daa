'****************************************************************
'*  ユーザー管理
'*
'*  機能：会員内容変更
'*　作成日：０９／１２
'*　更新日：
'*
'****************************************************************
Public Class usertourokunaiyouhenkou
    Inherits System.Web.UI.Page

#Region " Web フォーム デザイナで生成されたコード "
    '''<summary>
    '''InitializeComponent
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Labels, text boxes and validators are bound by name to controls in the page markup, so a
    ''' renamed field would no longer match its control.
    ''' </summary>
    Protected WithEvents lblMessage As System.Web.UI.WebControls.Label
    Protected WithEvents txtUser_code As System.Web.UI.WebControls.TextBox
    Protected WithEvents btnTouroku As System.Web.UI.WebControls.Button
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents Label3 As System.Web.UI.WebControls.Label
    Protected WithEvents Label4 As System.Web.UI.WebControls.Label
    Protected WithEvents txtUser_name As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label5 As System.Web.UI.WebControls.Label
    Protected WithEvents Label6 As System.Web.UI.WebControls.Label
    Protected WithEvents Label7 As System.Web.UI.WebControls.Label
    Protected WithEvents Label12 As System.Web.UI.WebControls.Label
    Protected WithEvents Label13 As System.Web.UI.WebControls.Label
    Protected WithEvents Label14 As System.Web.UI.WebControls.Label
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents Form1 As System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents Label16 As System.Web.UI.WebControls.Label
    Protected WithEvents txtPassword As System.Web.UI.WebControls.TextBox
    Protected WithEvents txtPassword_kakunin As System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' The value typed here is compared in custvUser_code_ServerValidate with the password stored
    ''' for the entered user code before any update is allowed.
    ''' </summary>
    Protected WithEvents txtPassword_henkoumae As System.Web.UI.WebControls.TextBox
    Protected WithEvents txtMail1 As System.Web.UI.WebControls.TextBox
    Protected WithEvents txtMail1_kakunin As System.Web.UI.WebControls.TextBox
    Protected WithEvents ValidationSummary1 As System.Web.UI.WebControls.ValidationSummary
    Protected WithEvents rfvUser_code As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents rfvUser_name As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents rfvPassword_henkoumae As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents rfvPassword As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents compvPassword As System.Web.UI.WebControls.CompareValidator
    Protected WithEvents custvPassword As System.Web.UI.WebControls.CustomValidator
    Protected WithEvents compvMail1 As System.Web.UI.WebControls.CompareValidator
    Protected WithEvents revMail1 As System.Web.UI.WebControls.RegularExpressionValidator
    ''' <summary>
    ''' Handled by custvUser_code_ServerValidate, which sets its ErrorMessage at run time to
    ''' whichever check failed.
    ''' </summary>
    Protected WithEvents custvUser_code As System.Web.UI.WebControls.CustomValidator
    Protected WithEvents lblDescription As System.Web.UI.WebControls.Label
    Protected WithEvents Label15 As System.Web.UI.WebControls.Label
    Protected WithEvents txtYomigana As System.Web.UI.WebControls.TextBox
    Protected WithEvents rfvYomigana As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents Label19 As System.Web.UI.WebControls.Label

    ' メモ: 次のプレースホルダ宣言は Web フォーム デザイナで必要です。
    ' 削除および移動しないでください。
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        ' この呼び出しは Web フォーム デザイナで必要です。
        ' コード エディタで変更を加えないでください。
        InitializeComponent()
    End Sub
#End Region

    ''' <summary>
    ''' Runs on every request, and on a postback it runs before the validators and the button
    ''' handler, so every later check and the UPDATE see these trimmed, HTML-encoded values rather
    ''' than the raw input.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '************************************************
        'パラメタの取得
        '************************************************
        txtUser_code.Text = Server.HtmlEncode(Trim(txtUser_code.Text))
        txtUser_name.Text = Server.HtmlEncode(Trim(txtUser_name.Text))
        txtYomigana.Text = Server.HtmlEncode(Trim(txtYomigana.Text))
        ' The three password boxes are encoded but not trimmed, so leading and trailing spaces
        ' stay part of the password that is checked and stored.
        txtPassword_henkoumae.Text = Server.HtmlEncode(txtPassword_henkoumae.Text)
        txtPassword.Text = Server.HtmlEncode(txtPassword.Text)
        txtPassword_kakunin.Text = Server.HtmlEncode(txtPassword_kakunin.Text)
        txtMail1.Text = Server.HtmlEncode(Trim(txtMail1.Text))
        txtMail1_kakunin.Text = Server.HtmlEncode(Trim(txtMail1_kakunin.Text))

        '************************************************
        '初期表示処理
        '************************************************
        If IsPostBack Then
            ' On a postback only the normalisation above is needed, so the confirmation script is
            ' attached only on the first request.
            Return
        End If

        '登録ボタンに確認メッセージを設定
        btnTouroku.Attributes.Add("onclick", "return confirm('この内容で更新しても宜しいですか？');")

    End Sub

    '****************************************************************
    '*  機能：登録ボタンクリック
    '*　機能説明：本登録処理であります。
    '*  引数：なし
    '*  戻値：なし
    '*
    '　作成日：０９／１２
    '*　更新日：
    '*
    '****************************************************************
    Private Sub btnTouroku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnTouroku.Click
        '*********************************
        'Validate判定
        '*********************************
        If Page.IsValid = False Then
            ' IsValid is false if any validator failed, including the two server-side custom
            ' validators, which ASP.NET runs before this handler; nothing is written in that case.
            Exit Sub
        End If

        '****************************************
        'データベース登録
        '****************************************
        'インスタンス化
        Dim objDataBase As New DataBaseAccess(System.Configuration.ConfigurationSettings.AppSettings("ConnectionString"))

        '登録SQL文の生成
        Dim strSQL As String = ""
        ' The statement is assembled piece by piece, and all user values go in as named parameters
        ' rather than being joined into the text.
        strSQL = ""
        strSQL = strSQL & "UPDATE tbl_user"
        strSQL = strSQL & " SET user_code       = @user_code,"
        strSQL = strSQL & "     user_name       = @user_name,"
        strSQL = strSQL & "     yomigana        = @yomigana,"
        strSQL = strSQL & "     password        = @password,"
        strSQL = strSQL & "     mail1           = @mail1,"
        strSQL = strSQL & "     koushin_nichiji = @WriteDateTime,"
        ' The updater code and name columns are cleared to empty strings on every change made
        ' through this page.
        strSQL = strSQL & "     koushinsya_code = '',"
        strSQL = strSQL & "     koushinsya_name = ''"
        ' user_code is both the row key and a SET target with the same parameter, so the code
        ' itself never changes. The row chosen is the one custvUser_code has already found.
        strSQL = strSQL & " WHERE user_code     = @user_code"

        'SQL設定
        objDataBase.Command.CommandText = strSQL

        'パラメータ設定：
        objDataBase.Command.Parameters.Clear()
        ' Each value is the trimmed, encoded text left by Page_Load, so a name containing "&" is
        ' stored with "&amp;" in its place.
        objDataBase.Command.Parameters.Add("@user_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtUser_code.Text
        objDataBase.Command.Parameters.Add("@user_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtUser_name.Text
        objDataBase.Command.Parameters.Add("@yomigana", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtYomigana.Text
        objDataBase.Command.Parameters.Add("@password", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtPassword.Text
        objDataBase.Command.Parameters.Add("@mail1", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtMail1.Text
        ' The timestamp is sent as a Varchar string, formatted as zero-padded year/month/day with
        ' 24-hour time and milliseconds, rather than as a date type.
        objDataBase.Command.Parameters.Add("@WriteDateTime", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Format(Now(), "yyyy/MM/dd HH:mm:ss.fff")

        ' The connection is opened, a transaction is begun and attached to the command, the UPDATE
        ' runs, and then it commits. The transaction must be set on the command before
        ' ExecuteNonQuery for the statement to run inside it.
        Try
            'コネクションオープン
            objDataBase.Connection.Open()

            'トランザクション開始：
            objDataBase.Command.Transaction = objDataBase.Connection.BeginTransaction

            'SQLの実行
            objDataBase.Command.ExecuteNonQuery()

            'コミット
            objDataBase.Command.Transaction.Commit()

        Catch ex As Exception
            'ロールバック
            If Not objDataBase.Command.Transaction Is Nothing Then objDataBase.Command.Transaction.Rollback()

            '登録エラー
            Me.lblMessage.Text = "データベース登録中にエラーが発生しました。<br>" & Err.Number & ":" & Err.Description
            ' The Finally block still runs after this Exit Sub, so the connection is closed. The
            ' inputs stay enabled and the button stays visible, so the user can correct the input
            ' and try again.
            Exit Sub

        Finally
            'コネクションのクローズ
            objDataBase.Close()
        End Try

        '正常終了

        '入力制御
        txtUser_code.Enabled = False
        txtUser_name.Enabled = False
        txtYomigana.Enabled = False
        txtPassword_henkoumae.Enabled = False
        txtPassword.Enabled = False
        txtPassword_kakunin.Enabled = False
        txtMail1.Enabled = False
        txtMail1_kakunin.Enabled = False

        ' Hiding the button leaves no way to submit the same form a second time.
        btnTouroku.Visible = False

        'メッセージ
        Me.lblDescription.Text = "下記内容で、正常に登録されました。"
        ' Two messages are set, one meant for above the form and one for below it.
        Me.lblMessage.Text = "上記内容で、正常に登録されました。"

    End Sub

    '****************************************************************************************
    '*  機能：Validation対象処理（ユーザーコードの存在チェック）
    '*　機能説明：ユーザーコードが存在しない場合、または変更前パスワードが違う場合、エラーとします。
    '*  引数：source : イベントの引き起こし元
    '*        args   : イベントに関連するデータ
    '*
    '　作成日：０９／１２
    '*　更新日：
    '****************************************************************************************
    Private Sub custvUser_code_ServerValidate(ByVal source As Object, ByVal args As System.Web.UI.WebControls.ServerValidateEventArgs) Handles custvUser_code.ServerValidate

        'SQLとインスタンスの生成
        Dim objDataBase As DataBaseAccess               'インスタンス
        ' A fresh DataBaseAccess instance is created, so its parameter collection starts empty and
        ' no Clear is needed here, unlike in btnTouroku_Click.
        objDataBase = New DataBaseAccess(System.Configuration.ConfigurationSettings.AppSettings("ConnectionString")) 'インスタンス化

        '検索SQL文の生成
        Dim strSQL As String = ""
        ' Only the password is used as a check. user_name is used to fill the name box when that
        ' box is blank.
        strSQL = strSQL & "SELECT user_code, user_name, password"
        strSQL = strSQL & " FROM tbl_user"
        strSQL = strSQL & " WHERE user_code = @user_code"

        'コマンドにSQL文を設定
        objDataBase.Command.CommandText = strSQL

        'パラメータ設定：
        objDataBase.Command.Parameters.Add("@user_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtUser_code.Text

        ' The checks run in order: the user code must exist, then the stored password must equal
        ' txtPassword_henkoumae. Any exception, such as a failed connection, also marks the input
        ' invalid, without changing ErrorMessage.
        Try
            'コネクションオープン
            objDataBase.Connection.Open()

            'SQLの実行
            objDataBase.DataReader = objDataBase.Command.ExecuteReader

            'データの存在チェック

            '----------------------------
            '更新対象のデータが存在しない
            '----------------------------
            If objDataBase.DataReader.Read = False Then
                'エラーメッセージの設定
                Me.custvUser_code.ErrorMessage = "入力されたユーザコードは登録されていません"
                ' With no matching row there is nothing to compare, so the method returns at once,
                ' and Finally still closes the connection.
                args.IsValid = False    '不正値とする
                Exit Sub                'Sub終了
            End If

            '変更前パスワードチェック
            If objDataBase.DataReader("password") <> Me.txtPassword_henkoumae.Text Then
                'エラーメッセージの設定
                Me.custvUser_code.ErrorMessage = "変更前パスワードが違います。"
                ' There is no Exit Sub here, so a wrong password still lets the name-filling step
                ' below run. The page stays invalid and the click handler writes nothing.
                args.IsValid = False    '不正値とする
            End If

            'ユーザ名の取得
            If Me.txtUser_name.Text = "" Then
                ' A blank name box is filled from the stored row, so the form then shows the
                ' current name.
                Me.txtUser_name.Text = objDataBase.DataReader("user_name")
            End If

            '正常終了
        Catch ex As Exception

            '異常終了
            args.IsValid = False    '不正値とする
        Finally
            'コネクションのクローズ
            objDataBase.Close()
        End Try
    End Sub

    '****************************************************************
    '*  機能：パスワード文字数チェック
    '*　機能説明：パスワード文字数は４文字以上とする。
    '*  引数：source : イベントの引き起こし元
    '*        args   : イベントに関連するデータ
    '*
    '　作成日：０９／１２
    '　更新日：
    '****************************************************************
    Private Sub custvPassword_ServerValidate(ByVal source As Object, ByVal args As System.Web.UI.WebControls.ServerValidateEventArgs) Handles custvPassword.ServerValidate

        '文字数チェック（４文字未満はエラー）
        If Len(Me.txtPassword.Text) < 4 Then
            ' Len counts characters of the already encoded text. "abc" gives 3 and fails, while
            ' "a&b" becomes "a&amp;b", gives 7 and passes.
            args.IsValid = False

            '正常終了
        Else
            ' Four or more characters is valid. The match with txtPassword_kakunin is checked by
            ' compvPassword, not by this handler.
            args.IsValid = True
        End If
    End Sub

End Class
