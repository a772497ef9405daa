Public Class contentstemp
    Inherits System.Web.UI.Page

#Region " Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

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

        'コードコードセット
        Session("contents_code") = Server.HtmlEncode(Request.QueryString("contents_code"))
        Session("tantousya_code") = Server.HtmlEncode(Request.QueryString("tantousya_code"))
        Session("tantousya_name") = GetTableItem("tbl_tantousya", "tantousya_name", "tantousya_code", Session("tantousya_code"), "", "", "", "", "", "", "", "", "")
        Session("url") = Server.HtmlEncode(Request.QueryString("url"))
        Session("tantousya_copyright") = GetTableItem("tbl_contents_header", "copyright", "contents_code", Session("contents_code"), "", "", "", "", "", "", "", "", "")

        'メインの画面をクリア
        Me.RegisterStartupScript("contents_disp", "<script language='javascript'>parent.location.href='index2.htm'</script>")

    End Sub

End Class
