Imports System
Imports System.Configuration
Imports Npgsql
Imports NpgsqlTypes
''' <summary>
''' Shows one board post on first load and deletes it on a validated postback. The post is
''' identified by three keys: contents_code, hatsugen_no and henshin_no. They arrive in the query
''' string, are copied into text boxes, and are read back from those boxes by the password validator
''' and the delete handler.
''' </summary>
Public Class bbsdel
    Inherits System.Web.UI.Page

#Region " Web フォーム デザイナで生成されたコード "

    'この呼び出しは、Web フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    '注意: 以下のプレースホルダの宣言は Web フォーム デザイナで必要です。
    'このプレースホルダの位置を変更しないでください。
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: この呼び出しは、ASPX Web フォーム デザイナで必要です。
        '次のコード行を変更しないでください。]
        InitializeComponent()
    End Sub

#End Region

#Region " 画面項目 "
    '================================================================
    '
    '   名前：変数定義
    '
    '================================================================
    Protected WithEvents lblDescription As System.Web.UI.WebControls.Label
    Protected WithEvents lblTitle As System.Web.UI.WebControls.Label
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Holds the contents code from the query string; on postback the validator and delete handler
    ''' bind this box's value, not the query string, so it must keep its value across the round
    ''' trip.
    ''' </summary>
    Protected WithEvents txtContents_code As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents txtContents_name As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label3 As System.Web.UI.WebControls.Label
    Protected WithEvents txtUser_code As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label4 As System.Web.UI.WebControls.Label
    Protected WithEvents txtUser_name As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label5 As System.Web.UI.WebControls.Label
    Protected WithEvents txtTitle As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label6 As System.Web.UI.WebControls.Label
    Protected WithEvents txtNaiyou As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label11 As System.Web.UI.WebControls.Label
    Protected WithEvents txtPassword As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label7 As System.Web.UI.WebControls.Label
    Protected WithEvents Label8 As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Together with txtHenshin_no this holds the rest of the row key; a txtHenshin_no value of
    ''' exactly "0" also makes the delete remove tbl_bbsmail rows.
    ''' </summary>
    Protected WithEvents txtHatsugen_no As System.Web.UI.WebControls.TextBox
    Protected WithEvents txtHenshin_no As System.Web.UI.WebControls.TextBox
    Protected WithEvents btnSakujo As System.Web.UI.WebControls.Button
    Protected WithEvents ValidationSummary1 As System.Web.UI.WebControls.ValidationSummary
    Protected WithEvents lblMessage As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Its ServerValidate result feeds Page.IsValid, which btnSakujo_Click checks before deleting
    ''' anything.
    ''' </summary>
    Protected WithEvents custvPassword As System.Web.UI.WebControls.CustomValidator
    Protected WithEvents rfvPassword As System.Web.UI.WebControls.RequiredFieldValidator
#End Region

#Region " Page_Load "
    '================================================================
    '
    '   名前：Page_Load
    '   説明：初期処理を行う
    '   機能：
    '   備考：
    '
    '================================================================
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'PostBack?
        If IsPostBack = True Then

            'NOP

        Else

            'パラメータ未設定？
            If Request.QueryString("contents_code") = "" Then
                ' In VB a missing query key compares equal to "", so absent and empty parameters
                ' both land here; the startup script sends the parent frame back to index.htm.
                lblMessage.Text = "パラメータがありません"
                Me.RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
                Exit Sub
            End If

            'パラメータ未設定？
            If Request.QueryString("hatsugen_no") = "" Then
                lblMessage.Text = "パラメータがありません"
                Me.RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
                Exit Sub
            End If

            'パラメータ未設定？
            If Request.QueryString("henshin_no") = "" Then
                lblMessage.Text = "パラメータがありません"
                Me.RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
                Exit Sub
            End If

            'URLの内容を画面に表示する
            txtContents_code.Text = Trim(Request.QueryString("contents_code"))
            ' These trimmed values are what later postbacks use as the key, so whatever is stored
            ' here decides which row is validated and deleted.
            txtHatsugen_no.Text = Server.HtmlEncode(Trim(Request.QueryString("hatsugen_no")))
            txtHenshin_no.Text = Server.HtmlEncode(Trim(Request.QueryString("henshin_no")))

            'データベースアクセスに必要なオブジェクトをインスタンス化する
            Dim objDB As New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))

            'SQL文を作成する
            Dim strsql As String
            ' LEFT OUTER JOIN keeps the post row even if no tbl_contents_header row matches its
            ' contents_code.
            strsql = ""
            strsql = strsql & "SELECT tbl_bbs.*, tbl_contents_header.contents_name"
            strsql = strsql & " FROM tbl_bbs"
            strsql = strsql & "  LEFT OUTER JOIN tbl_contents_header ON tbl_contents_header.contents_code = tbl_bbs.contents_code"
            strsql = strsql & " WHERE tbl_bbs.contents_code = @contents_code"
            strsql = strsql & "   AND tbl_bbs.hatsugen_no   = @hatsugen_no"
            strsql = strsql & "   AND tbl_bbs.henshin_no    = @henshin_no"
            objDB.Command.CommandText = strsql

            'パラメータを設定してやる
            objDB.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Request.QueryString("contents_code")
            ' NpgsqlDbType.Unknown sends the text without a declared type, leaving the server to
            ' resolve it against the column type.
            objDB.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Request.QueryString("hatsugen_no")
            objDB.Command.Parameters.Add("@henshin_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Request.QueryString("henshin_no")

            'SQLを実行してデータを取得する
            Try
                objDB.Connection.Open()

                objDB.DataReader = objDB.Command.ExecuteReader()
                ' Only the first row is read; the three keys together are expected to pick out a
                ' single post.
                If objDB.DataReader.Read = True Then
                    txtContents_name.Text = objDB.DataReader("contents_name")
                    txtUser_code.Text = objDB.DataReader("user_code")
                    txtUser_name.Text = objDB.DataReader("user_name")
                    txtTitle.Text = objDB.DataReader("title")
                    txtNaiyou.Text = objDB.DataReader("naiyou")
                Else
                    ' The form stays empty but still loads, and the delete button is still wired
                    ' up below.
                    lblMessage.Text = "エラー：ＤＢに存在しません。"
                End If

            Catch ex As Exception
                ' Inside the Catch, VB's Err object reflects the caught exception, so its number
                ' and text are shown to the user.
                lblMessage.Text = Err.Number & ":" & Err.Description
            Finally
                ' Runs after both success and failure, so the connection is released either way.
                objDB.Close()
            End Try

            'btnSakujoに、javascriptを埋め込み
            btnSakujo.Attributes.Add("onclick", "return confirm('この内容を削除して宜しいですか？');")
        End If

    End Sub
#End Region

#Region " custvPassword_ServerValidate "
    '================================================================
    '
    '   名前：custvPassword_ServerValidate
    '   説明：Passwordの検証を行う
    '   機能：
    '   備考：
    '
    '================================================================
    Private Sub custvPassword_ServerValidate(ByVal source As System.Object, ByVal args As System.Web.UI.WebControls.ServerValidateEventArgs) Handles custvPassword.ServerValidate

        ' An empty password passes this particular check; only a non-empty entry is compared with
        ' the database.
        If txtPassword.Text = "" Then
            args.IsValid = True
            Exit Sub
        End If

        'データベースアクセスに必要なオブジェクトをインスタンス化する
        Dim objDB As New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))

        'SQL文を作成する
        Dim strsql As String
        strsql = ""
        strsql = strsql & "SELECT *"
        strsql = strsql & " FROM tbl_bbs"
        strsql = strsql & " WHERE tbl_bbs.contents_code = @contents_code"
        strsql = strsql & "   AND tbl_bbs.hatsugen_no   = @hatsugen_no"
        strsql = strsql & "   AND tbl_bbs.henshin_no    = @henshin_no"
        objDB.Command.CommandText = strsql

        'パラメータを設定してやる
        objDB.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
        ' Uses the keys saved into the text boxes on first load, so validation targets the same
        ' row that was displayed.
        objDB.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtHatsugen_no.Text
        objDB.Command.Parameters.Add("@henshin_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtHenshin_no.Text

        'SQLを実行してデータを取得する
        Try
            objDB.Connection.Open()

            '該当するKeyが存在するかを確認する
            objDB.DataReader = objDB.Command.ExecuteReader()
            ' If the row exists, the entered text must equal the stored password column exactly
            ' for validation to pass.
            If objDB.DataReader.Read = True Then

                '該当するKeyが存在する場合
                If txtPassword.Text = objDB.DataReader("password") Then
                    args.IsValid = True
                Else
                    args.IsValid = False
                End If

            Else
                '該当するKeyが存在しない場合
                lblMessage.Text = "エラー：ＤＢに存在しません。"
                ' A missing row fails validation, so btnSakujo_Click will find Page.IsValid False
                ' and delete nothing.
                args.IsValid = False
            End If

        Catch ex As Exception
            lblMessage.Text = Err.Number & ":" & Err.Description
            ' A database error also fails validation rather than letting the delete proceed.
            args.IsValid = False
        Finally
            objDB.Close()
        End Try

    End Sub
#End Region

#Region " btnSakujo_Click "
    '================================================================
    '
    '   名前：btnSakujo_Click
    '   説明：削除ボタン押下
    '   機能：
    '   備考：
    '================================================================
    Private Sub btnSakujo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakujo.Click

        ' False when any validator on the page failed, the password check included; the form is
        ' left as it was.
        If Page.IsValid = False Then
            Exit Sub
        End If

        'データベースアクセスに必要なオブジェクトをインスタンス化する
        Dim objDB As New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))

        'SQL文を作成する
        Dim strsql As String
        strsql = ""
        strsql = strsql & "DELETE FROM tbl_bbs"
        strsql = strsql & " WHERE tbl_bbs.contents_code = @contents_code"
        strsql = strsql & "   AND tbl_bbs.hatsugen_no   = @hatsugen_no"
        strsql = strsql & "   AND tbl_bbs.henshin_no    = @henshin_no"
        objDB.Command.CommandText = strsql

        'パラメータを設定してやる
        objDB.Command.Parameters.Clear()
        objDB.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
        objDB.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtHatsugen_no.Text
        objDB.Command.Parameters.Add("@henshin_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtHenshin_no.Text

        'SQLを実行する
        Try
            ' The transaction is attached to the command, so the later deletes run in it and
            ' commit or roll back together.
            objDB.Connection.Open()

            'トランザクション開始
            objDB.Command.Transaction = objDB.Connection.BeginTransaction()

            ' Deletes the post row matching all three keys.
            objDB.Command.ExecuteNonQuery()

            '返信Ｎｏが０の時はメール送信レコードも消す
            If txtHenshin_no.Text = "0" Then
                'SQL文を作成する
                strsql = ""
                ' Mail rows are keyed only by contents_code and hatsugen_no, so every tbl_bbsmail
                ' row for that pair is removed. For example, keys ("A1", 5, 0) remove all mail
                ' rows for ("A1", 5).
                strsql = strsql & "DELETE FROM tbl_bbsmail"
                strsql = strsql & " WHERE tbl_bbsmail.contents_code = @contents_code"
                strsql = strsql & "   AND tbl_bbsmail.hatsugen_no   = @hatsugen_no"
                objDB.Command.CommandText = strsql

                'パラメータを設定してやる
                objDB.Command.Parameters.Clear()
                ' Parameters are cleared first because this statement has no @henshin_no
                ' placeholder.
                objDB.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
                objDB.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtHatsugen_no.Text
            End If

            ' When the reply number is "0", this runs the tbl_bbsmail delete built just above,
            ' inside the same transaction as the tbl_bbs delete.
            objDB.Command.ExecuteNonQuery()

            'コミット
            objDB.Command.Transaction.Commit()

        Catch ex As Exception
            'エラーの時はロールバック
            If Not objDB.Command.Transaction Is Nothing Then objDB.Command.Transaction.Rollback()
            ' The rollback above runs only if a transaction was begun. Exit Sub skips the
            ' disabling below, so the form stays usable, and Finally still closes the connection.
            lblMessage.Text = "データベース削除中にエラーが発生しました。<br>" & Err.Number & ":" & Err.Description
            Exit Sub
        Finally
            objDB.Close()
        End Try

        ''データ操作部を制御不能にする
        txtUser_code.Enabled = False
        ' Reached only after a commit; locking the inputs and hiding the button keeps the user
        ' from submitting the same delete again.
        txtUser_name.Enabled = False
        txtTitle.Enabled = False
        txtNaiyou.Enabled = False
        txtPassword.Enabled = False
        btnSakujo.Visible = False

        ' The contents code is URL-encoded for the query string, then HTML-encoded for the href
        ' attribute, so the back link returns to bbs.aspx for the same contents code.
        lblDescription.Text = "下記内容を、削除しました。<br><a href='bbs.aspx?contents_code=" & Server.HtmlEncode(Server.UrlEncode(txtContents_code.Text)) & "'>戻る</a>"
        lblMessage.Text = "上記内容を、削除しました。<br><a href='bbs.aspx?contents_code=" & Server.HtmlEncode(Server.UrlEncode(txtContents_code.Text)) & "'>戻る</a>"

    End Sub
#End Region

End Class
