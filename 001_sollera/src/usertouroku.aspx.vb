Option Strict On
Option Explicit On 

Imports System
Imports System.Configuration
Imports NpgsqlTypes

''' <summary>
''' Registration page: it collects a code, name, yomigana, password and mail address, with a
''' confirmation box for the password and the mail. Markup validators plus two server handlers
''' decide whether the entry is valid, and the button then inserts one row into tbl_user.
''' </summary>
Public Class usertouroku
    Inherits System.Web.UI.Page

#Region " Web フォーム デザイナで生成されたコード "

    'この呼び出しは Web フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents Label3 As System.Web.UI.WebControls.Label
    Protected WithEvents Label4 As System.Web.UI.WebControls.Label
    Protected WithEvents btnTouroku As System.Web.UI.WebControls.Button
    Protected WithEvents txtUser_code As System.Web.UI.WebControls.TextBox
    Protected WithEvents txtUser_name As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label5 As System.Web.UI.WebControls.Label
    Protected WithEvents txtPassword As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label6 As System.Web.UI.WebControls.Label
    Protected WithEvents Label7 As System.Web.UI.WebControls.Label
    Protected WithEvents lblMessage As System.Web.UI.WebControls.Label
    Protected WithEvents Label12 As System.Web.UI.WebControls.Label
    Protected WithEvents Label13 As System.Web.UI.WebControls.Label
    Protected WithEvents Label14 As System.Web.UI.WebControls.Label
    Protected WithEvents txtPassword_kakunin As System.Web.UI.WebControls.TextBox
    Protected WithEvents txtMail1 As System.Web.UI.WebControls.TextBox
    Protected WithEvents txtMail1_kakunin As System.Web.UI.WebControls.TextBox
    Protected WithEvents ValidationSummary1 As System.Web.UI.WebControls.ValidationSummary
    ''' <summary>
    ''' Of these validators, only custvUser_code and custvPassword have server-side handlers in this
    ''' class; the others are set up in the page markup.
    ''' </summary>
    Protected WithEvents rfvUser_code As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents rfvUser_name As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents rfvPassword As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents compvPassword As System.Web.UI.WebControls.CompareValidator
    Protected WithEvents custvUser_code As System.Web.UI.WebControls.CustomValidator
    Protected WithEvents revMail1 As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents compvMail1 As System.Web.UI.WebControls.CompareValidator
    Protected WithEvents custvPassword As System.Web.UI.WebControls.CustomValidator
    Protected WithEvents lblDescription As System.Web.UI.WebControls.Label
    Protected WithEvents Label15 As System.Web.UI.WebControls.Label
    Protected WithEvents txtYomigana As System.Web.UI.WebControls.TextBox
    Protected WithEvents rfvYomigana As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents Label17 As System.Web.UI.WebControls.Label

    'Web フォーム デザイナで必要です。
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'この呼び出しは、Web フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request, before the validators and the click handler. Each entered value is
    ''' replaced by its trimmed, HTML-encoded form, so validation and the insert both work on
    ''' encoded text; for example, "a&lt;b" becomes "a&amp;lt;b".
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtUser_code.Text = Server.HtmlEncode(Trim(txtUser_code.Text))
        txtUser_name.Text = Server.HtmlEncode(Trim(txtUser_name.Text))
        txtYomigana.Text = Server.HtmlEncode(Trim(txtYomigana.Text))
        ' Password fields are not trimmed, so leading or trailing spaces count toward the length
        ' check and the match with the confirmation box.
        txtPassword.Text = Server.HtmlEncode(txtPassword.Text)
        txtPassword_kakunin.Text = Server.HtmlEncode(txtPassword_kakunin.Text)
        txtMail1.Text = Server.HtmlEncode(Trim(txtMail1.Text))
        txtMail1_kakunin.Text = Server.HtmlEncode(Trim(txtMail1_kakunin.Text))

        'ポストバック時の処理
        If IsPostBack Then Exit Sub

        ' Added only on first display. If the user cancels the browser confirm dialog, false is
        ' returned and the postback never happens.
        btnTouroku.Attributes.Add("onclick", "return confirm('この内容で登録しても宜しいですか？');")
    End Sub
    ''' <summary>
    ''' Page.IsValid reflects the validators, which run before this click event. If any check
    ''' failed, nothing is written and the validation summary shows the errors.
    ''' </summary>
    Private Sub btnTouroku_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTouroku.Click
        If Not Page.IsValid Then
            Return
        End If

        ' The connection string comes from the ConnectionString appSettings entry; DataBaseAccess
        ' supplies the Command and Connection used below.
        Dim objDB As New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))

        Dim strSql As String = ""
        strSql += "INSERT into tbl_user "
        strSql += "("
        strSql += " user_code,"
        strSql += " user_name,"
        strSql += " yomigana,"
        strSql += " password,"
        strSql += " mail1,"
        strSql += " touroku_nichiji,"
        strSql += " tourokusya_code,"
        strSql += " tourokusya_name"
        strSql += ") "
        strSql += "VALUES("
        strSql += " @user_code,"
        strSql += " @user_name,"
        strSql += " @yomigana,"
        strSql += " @password,"
        strSql += " @mail1,"
        strSql += " @WriteDateTime,"
        ' tourokusya_code and tourokusya_name are written as empty string literals, not as
        ' parameters.
        strSql += " '',"
        strSql += " ''"
        strSql += ")"
        objDB.Command.CommandText = strSql
        ' Parameters are cleared before adding, so the command carries only the six parameters
        ' named in the SQL.
        objDB.Command.Parameters.Clear()
        objDB.Command.Parameters.Add("@user_code", NpgsqlDbType.Varchar).Value = txtUser_code.Text
        objDB.Command.Parameters.Add("@user_name", NpgsqlDbType.Varchar).Value = txtUser_name.Text
        objDB.Command.Parameters.Add("@yomigana", NpgsqlDbType.Varchar).Value = txtYomigana.Text
        objDB.Command.Parameters.Add("@password", NpgsqlDbType.Varchar).Value = txtPassword.Text
        objDB.Command.Parameters.Add("@mail1", NpgsqlDbType.Varchar).Value = txtMail1.Text
        ' The timestamp is sent as a Varchar in year/month/day hour:minute:second.millisecond
        ' form, so the database must accept that text for touroku_nichiji.
        objDB.Command.Parameters.Add("@WriteDateTime", NpgsqlDbType.Varchar).Value = Format(Now, "yyyy/MM/dd HH:mm:ss.fff")
        ' The transaction starts only after the connection opens. The Finally block closes the
        ' connection on both paths, including the early Return from Catch.
        Try
            objDB.Connection.Open()
            objDB.Command.Transaction = objDB.Connection.BeginTransaction()
            objDB.Command.ExecuteNonQuery()
            objDB.Command.Transaction.Commit()
        Catch ex As Exception
            ' Transaction is still Nothing if Open or BeginTransaction threw, so rollback is
            ' attempted only once a transaction exists.
            If Not objDB.Command.Transaction Is Nothing Then objDB.Command.Transaction.Rollback()
            ' Err.Number and Err.Description come from VB's Err object, which is filled from the
            ' caught exception.
            lblMessage.Text = "データベース登録中にエラーが発生しました。<br>" + CStr(Err.Number) + ":" + Err.Description
            Return
        Finally
            objDB.Close()
        End Try

        ' After a successful insert, the inputs are disabled and the button is hidden. The posted
        ' values stay on screen as a record of what was registered.
        txtUser_code.Enabled = False
        txtUser_name.Enabled = False
        txtYomigana.Enabled = False
        txtPassword.Enabled = False
        txtPassword_kakunin.Enabled = False
        txtMail1.Enabled = False
        txtMail1_kakunin.Enabled = False
        btnTouroku.Visible = False
        lblDescription.Text = "下記内容で、正常に登録されました。"
        lblMessage.Text = "上記内容で、正常に登録されました。"
    End Sub
    ''' <summary>
    ''' Starts invalid and becomes valid only when IsExistTable reports no tbl_user row whose
    ''' user_code equals the entered code. That code is already trimmed and encoded by Page_Load,
    ''' matching the value the insert would store.
    ''' </summary>
    Private Sub custvUser_code_ServerValidate(ByVal source As Object, ByVal args As System.Web.UI.WebControls.ServerValidateEventArgs) Handles custvUser_code.ServerValidate
        args.IsValid = False

        'user_codeがテーブルに存在しないことが条件
        If Not IsExistTable("tbl_user", "user_code", "user_code", txtUser_code.Text, "", "", "", "", "", "", "", "", "") Then
            args.IsValid = True
        End If
    End Sub
    ''' <summary>
    ''' Len counts characters of the encoded password, so "a&lt;b" (3 characters) becomes
    ''' "a&amp;lt;b" (6) and passes the four-character minimum. An empty password has length 0 and
    ''' fails.
    ''' </summary>
    Private Sub custvPassword_ServerValidate(ByVal source As Object, ByVal args As System.Web.UI.WebControls.ServerValidateEventArgs) Handles custvPassword.ServerValidate
        If Len(txtPassword.Text) < 4 Then
            args.IsValid = False
        Else
            args.IsValid = True
        End If
    End Sub
End Class
