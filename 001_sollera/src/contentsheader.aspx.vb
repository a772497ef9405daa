''' <summary>
''' Fills the frame header on first load from session values for the contents, the person in charge
''' and the logged-in user, hiding the BBS link or the grades links when those values are empty.
''' When Session("url") holds a relative address or an http or https address, it emits a startup
''' script that points the parent's main frame at it. IsNavigableUrl decides whether the address
''' qualifies, and ToScriptString escapes it before it is placed inside the script's string literal.
''' The logout link empties the same session keys, abandons the session and sends the parent window
''' to index.htm.
''' </summary>
Public Class contentsheader
    Inherits System.Web.UI.Page

#Region " Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents lblUser_code As System.Web.UI.WebControls.Label
    Protected WithEvents lblUser_name As System.Web.UI.WebControls.Label
    Protected WithEvents Label3 As System.Web.UI.WebControls.Label
    Protected WithEvents lblContents_code As System.Web.UI.WebControls.Label
    Protected WithEvents lblContents_name As System.Web.UI.WebControls.Label
    Protected WithEvents Label5 As System.Web.UI.WebControls.Label
    Protected WithEvents lblTantousya_code As System.Web.UI.WebControls.Label
    Protected WithEvents lblTantousya_name As System.Web.UI.WebControls.Label
    Protected WithEvents Form1 As System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents hlKamokuIchiran As System.Web.UI.WebControls.HyperLink
    Protected WithEvents hlBBS As System.Web.UI.WebControls.HyperLink
    Protected WithEvents hlBackHome As System.Web.UI.WebControls.HyperLink
    Protected WithEvents lbLogout As System.Web.UI.WebControls.LinkButton
    Protected WithEvents hlSeiseki As System.Web.UI.WebControls.HyperLink
    Protected WithEvents hlSeisekiSyousai As System.Web.UI.WebControls.HyperLink

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: この呼び出しは、Web フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '最初のロード時のみ実行
        If Me.IsPostBack Then Exit Sub

        'コンテンツコード・コンテンツ名表示
        If Session("contents_code") = "" Then
            lblContents_code.Text = ""
            lblContents_name.Text = ""
            hlBBS.Visible = False
        Else
            lblContents_code.Text = Session("contents_code")
            hlBBS.NavigateUrl = "bbs.aspx?contents_code=" & Session("contents_code")
            ' The looked-up name is written back into Session("contents_name") before the label
            ' shows it.
            Session("contents_name") = GetContents_name_Header(Session("contents_code"))
            lblContents_name.Text = Session("contents_name")
        End If

        '担当者コード・担当者名表示
        If Session("tantousya_code") = "" Then
            lblTantousya_code.Text = ""
            lblTantousya_name.Text = ""
        Else
            lblTantousya_code.Text = Session("tantousya_code")
            lblTantousya_name.Text = Session("tantousya_name")
        End If

        'ログインユーザー名表示
        If Session("user_code") = "" Then
            lblUser_code.Text = "GUEST"
            lblUser_name.Text = "ゲスト 様"
            hlSeiseki.Visible = False
            hlSeisekiSyousai.Visible = False
        Else
            lblUser_code.Text = Session("user_code")
            lblUser_name.Text = Session("user_name") & " 様"
            hlSeiseki.Visible = True
            hlSeisekiSyousai.Visible = True
        End If

        'メインの画面が違う場合
        If Session("url") <> "" Then
            Dim url As String = CStr(Session("url"))
            If IsNavigableUrl(url) Then
                Me.RegisterStartupScript("contents_main", "<script language='javascript'>parent.main.location.href='" & ToScriptString(url) & "'</script>")
            End If
        End If

    End Sub

    Private Function IsNavigableUrl(ByVal url As String) As Boolean
        Dim colon As Integer = url.IndexOf(":")
        If colon < 0 Then Return True
        Dim sep As Integer = url.IndexOfAny(New Char() {"/"c, "?"c, "#"c})
        If sep >= 0 AndAlso sep < colon Then Return True
        Dim scheme As String = url.Substring(0, colon).Trim().ToLower()
        Return scheme = Uri.UriSchemeHttp OrElse scheme = Uri.UriSchemeHttps
    End Function

    Private Function ToScriptString(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder
        Dim c As Char
        For Each c In value
            Dim code As Integer = AscW(c)
            If code < 32 OrElse code = &H2028 OrElse code = &H2029 OrElse "\'""<>&".IndexOf(c) >= 0 Then
                sb.Append("\u" & code.ToString("x4"))
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' The keys are emptied first because Abandon only ends the session after this request, so the
    ''' values would otherwise still be readable until then.
    ''' </summary>
    Private Sub lbLogout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbLogout.Click

        'セッション変数を削除
        Session("contents_code") = ""
        Session("contents_name") = ""
        Session("user_code") = ""
        Session("user_name") = ""
        Session("tantousya_code") = ""
        Session("tantousya_name") = ""
        Session("tantousya_copyright") = ""
        Session("url") = ""

        'セッション解除
        Session.Abandon()

        '画面をトップに戻す
        Me.RegisterStartupScript("logout", "<script language='javascript'>parent.location.href='index.htm'</script>")

    End Sub

End Class
