Imports System.Configuration
Imports Npgsql
Public Class bbstoukou
    Inherits System.Web.UI.Page

#Region " Web Form デザイナで生成されたコード "

    '''<summary>
    '''デザイナーのサポートに必要なメソッドです。 
    '''このメソッドの内容をコード エディタで変更しないでください。
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'メモ: 以下のプレースホルダ宣言はWeb フォーム デザイナで必要です。
    'Web フォーム デザイナを使用して変更します。
    'コード エディタで Web フォーム デザイナを使用しないでください。
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: この呼び出しは ASP.NET Web フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request, postbacks included, before btnToukou_Click. This means the click
    ''' handler always sees inputs that are already trimmed and HTML-encoded.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Trims and then encodes, so " <b> " becomes "&lt;b&gt;". The password fields below are
        ' encoded but not trimmed, so their spaces count toward the length check.
        txtUser_code.Text = Server.HtmlEncode(Trim(txtUser_code.Text))
        txtUser_name.Text = Server.HtmlEncode(Trim(txtUser_name.Text))
        txtTitle.Text = Server.HtmlEncode(Trim(txtTitle.Text))
        txtNaiyou.Text = Server.HtmlEncode(Trim(txtNaiyou.Text))
        txtPassword.Text = Server.HtmlEncode(txtPassword.Text)
        txtPassword_kakunin.Text = Server.HtmlEncode(txtPassword_kakunin.Text)
        txtMail.Text = Server.HtmlEncode(Trim(txtMail.Text))
        txtMail_kakunin.Text = Server.HtmlEncode(Trim(txtMail_kakunin.Text))

        ' On postback the setup below is skipped. The contents code set on the first request comes
        ' back in the posted form value of txtContents_code.
        If IsPostBack = True Then
            Exit Sub
        End If

        ' An absent key makes QueryString return Nothing, which VB's = treats as equal to "". In
        ' that case the parent frame is sent to index.htm.
        If Request.QueryString("contents_code") = "" Then
            RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
            Exit Sub
        End If

        txtContents_code.Text = Request.QueryString("contents_code")
        ' Shows the contents name found for this code by GetContents_name_Header.
        txtContents_name.Text = GetContents_name_Header((txtContents_code.Text))

        ' The confirm dialog runs in the browser, and returning false stops the postback.
        btnToukou.Attributes.Add("onclick", "return confirm('この内容で登録しても宜しいですか？');")
    End Sub

    ''' <summary>
    ''' Checks the input, picks the next post number for this contents code, and then stores the
    ''' post. If a mail address was given, it stores a notification row in the same transaction. On
    ''' success it locks the form.
    ''' </summary>
    Private Sub btnToukou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToukou.Click

        '入力検証失敗
        If Page.IsValid = False Then
            ' Page.IsValid also reflects custvPassword_ServerValidate, so a short password stops
            ' the post here.
            Exit Sub
        End If


        ' A blank name is stored as the default anonymous name.
        If txtUser_name.Text = "" Then
            txtUser_name.Text = "匿名さん"
        End If


        Dim objDB As New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))
        Dim strSQL As String
        Dim ls_hatsugen_no As Long

        '発言NO採番
        strSQL = ""
        ' Reads the highest existing post number for this contents code. If the top is 7, the new
        ' post gets 8.
        strSQL &= "SELECT hatsugen_no"
        strSQL &= " FROM tbl_bbs"
        strSQL &= " WHERE contents_code = @contents_code"
        strSQL &= " ORDER BY hatsugen_no DESC, touroku_nichiji DESC"
        strSQL &= " LIMIT 1"
        ' Stays 1 when the contents code has no posts yet.
        ls_hatsugen_no = 1

        'SQL設定
        objDB.Command.CommandText = strSQL
        objDB.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text

        Try
            '接続
            objDB.Connection.Open()

            objDB.DataReader = objDB.Command.ExecuteReader()

            '１件取得
            If objDB.DataReader.Read() = True Then
                ls_hatsugen_no = CLng(objDB.DataReader("hatsugen_no")) + 1
            Else
                ls_hatsugen_no = 1
            End If

        Catch ex As Exception
            ' A read failure shows the error number and text and stops, so nothing is inserted.
            ' Finally still closes the connection.
            lblMessage.Text = Err.Number & ":" & Err.Description
            Exit Sub
        Finally
            ' The connection must be closed here because the insert below opens objDB.Connection
            ' again.
            objDB.Close()
        End Try


        strSQL = ""
        strSQL &= "INSERT INTO tbl_bbs "
        strSQL &= "("
        strSQL &= " contents_code,"
        strSQL &= " hatsugen_no,"
        strSQL &= " henshin_no,"
        strSQL &= " title,"
        strSQL &= " naiyou,"
        strSQL &= " user_code,"
        strSQL &= " user_name,"
        strSQL &= " mail,"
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
        ' This page always writes henshin_no as 0.
        strSQL &= " 0,"
        strSQL &= " @title,"
        strSQL &= " @naiyou,"
        strSQL &= " @user_code,"
        strSQL &= " @user_name,"
        strSQL &= " @mail,"
        strSQL &= " @password,"
        ' One parameter fills both the registration and update timestamps, so the two columns are
        ' equal on a new row.
        strSQL &= " @WriteDateTime,"
        ' The registrant and updater code and name columns are written as empty strings.
        strSQL &= " '',"
        strSQL &= " '',"
        strSQL &= " @WriteDateTime,"
        strSQL &= " '',"
        strSQL &= " ''"
        strSQL &= ")"


        'SQL設定
        objDB.Command.CommandText = strSQL
        ' The command still holds @contents_code from the SELECT. Clearing avoids a duplicate
        ' parameter.
        objDB.Command.Parameters.Clear()
        objDB.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
        objDB.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Numeric).Value = ls_hatsugen_no
        objDB.Command.Parameters.Add("@title", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtTitle.Text
        objDB.Command.Parameters.Add("@naiyou", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtNaiyou.Text
        objDB.Command.Parameters.Add("@user_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtUser_code.Text
        objDB.Command.Parameters.Add("@user_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtUser_name.Text
        objDB.Command.Parameters.Add("@password", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtPassword.Text
        objDB.Command.Parameters.Add("@mail", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtMail.Text
        ' The current time is passed as text with millisecond precision, not as a timestamp type.
        objDB.Command.Parameters.Add("@WriteDateTime", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Format(Now(), "yyyy/MM/dd HH:mm:ss.fff")

        Try
            '接続
            objDB.Connection.Open()

            'トランザクション開始
            objDB.Command.Transaction = objDB.Connection.BeginTransaction

            '発言情報登録
            objDB.Command.ExecuteNonQuery()

            ' A mail row is added only when an address was entered.
            If txtMail.Text <> "" Then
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


                'SQL設定
                objDB.Command.CommandText = strSQL
                ' Clears the tbl_bbs parameters before binding the mail row's own set.
                objDB.Command.Parameters.Clear()
                objDB.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
                objDB.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Numeric).Value = ls_hatsugen_no
                objDB.Command.Parameters.Add("@mail", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtMail.Text
                objDB.Command.Parameters.Add("@user_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtUser_code.Text
                objDB.Command.Parameters.Add("@user_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtUser_name.Text
                objDB.Command.Parameters.Add("@password", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtPassword.Text
                ' Now() is read again here, so this timestamp can differ slightly from the tbl_bbs
                ' row's.
                objDB.Command.Parameters.Add("@WriteDateTime", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Format(Now(), "yyyy/MM/dd HH:mm:ss.fff")


                'メール通知先情報登録
                objDB.Command.ExecuteNonQuery()
            End If

            ' Commit is reached only after every insert above has succeeded.
            objDB.Command.Transaction.Commit()

        Catch ex As Exception
            ' The Nothing check means a failure that happens before BeginTransaction does not
            ' throw again here. Otherwise any partial insert is undone.
            If Not objDB.Command.Transaction Is Nothing Then objDB.Command.Transaction.Rollback()
            lblMessage.Text = "データベース登録中にエラーが発生しました。<br>" & Err.Number & ":" & Err.Description
            Exit Sub
        Finally
            objDB.Close()
        End Try


        ' After a successful save every input is disabled and the button hidden, so the same post
        ' cannot be sent again from this page.
        txtUser_code.Enabled = False
        txtUser_name.Enabled = False
        txtTitle.Enabled = False
        txtNaiyou.Enabled = False
        txtPassword.Enabled = False
        txtPassword_kakunin.Enabled = False
        txtMail.Enabled = False
        txtMail_kakunin.Enabled = False
        btnToukou.Visible = False

        ' The code is URL-encoded for the query string and then HTML-encoded for the href
        ' attribute.
        lblDescription.Text = "下記内容で、正常に登録されました。<br><a href='bbs.aspx?contents_code=" + Server.HtmlEncode(Server.UrlEncode(txtContents_code.Text)) + "'>戻る</a>"
        lblMessage.Text = "上記内容で、正常に登録されました。<br><a href='bbs.aspx?contents_code=" + Server.HtmlEncode(Server.UrlEncode(txtContents_code.Text)) + "'>戻る</a>"
    End Sub

    Private Sub custvPassword_ServerValidate(ByVal source As System.Object, ByVal args As System.Web.UI.WebControls.ServerValidateEventArgs) Handles custvPassword.ServerValidate
        ' Measures the already HTML-encoded text, so entities count at full length: "ab&" becomes
        ' "ab&amp;" (7 characters) and passes, while "abc" (3) fails.
        If Len(txtPassword.Text) < 4 Then
            args.IsValid = False
        Else
            args.IsValid = True
        End If
    End Sub



End Class
