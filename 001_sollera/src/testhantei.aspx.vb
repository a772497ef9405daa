Option Strict Off
Option Explicit On
Imports NpgsqlTypes

''' <summary>
''' Grades one answer to a quiz question and writes the verdict, the stored correct answer and its
''' explanation into the page. Page_Load requires four key parameters and otherwise sends the parent
''' frame to index.htm. It then converts the parameters to numbers, passes them to Hantei, and
''' appends a link back to test.aspx. Hantei reads the question row by its four-part key and closes
''' the connection in Finally, whatever the outcome.
''' </summary>
Public Class testhantei
    Inherits System.Web.UI.Page

#Region " Web Form デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each check exits before Hantei, so the CLng conversions below only run on non-empty
        ' values.
        If Request.QueryString("contents_code") = "" Then      'パラメータ不正
            RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
            Exit Sub
        End If

        If Request.QueryString("seqno") = "" Then              'パラメータ不正
            RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
            Exit Sub
        End If

        If Request.QueryString("mondai_bangou") = "" Or Request.QueryString("mondai_seqno") = "" Then   'パラメータ不正
            RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
            Exit Sub
        End If

        ' The answer text is not checked, so an empty answer counts as correct when the stored
        ' answer trims to empty.
        Call Hantei(Request.QueryString("contents_code"), CLng(Request.QueryString("seqno")), CLng(Request.QueryString("mondai_bangou")), CLng(Request.QueryString("mondai_seqno")), Request.QueryString("kaitou"))

        ' The link carries contents_code, seqno and mondai_bangou but not mondai_seqno. Quotes are
        ' turned into %27 after URL-encoding, so a value cannot close the single-quoted href.
        Response.Write("<br><a href='test.aspx?contents_code=" & Server.UrlEncode(Request.QueryString("contents_code")).Replace("'", "%27") & _
                       "&seqno=" & Server.UrlEncode(Request.QueryString("seqno")).Replace("'", "%27") & _
                       "&mondai_bangou=" & Server.UrlEncode(Request.QueryString("mondai_bangou")).Replace("'", "%27") & "'>次へ</a>")
    End Sub

    Sub Hantei(ByVal contents_code As String, ByVal seqno As Long, ByVal mondai_bangou As Long, ByVal mondai_seqno As Long, ByVal kaitou As String)
        Dim sql As String = ""
        Dim DB As New DataBaseAccess(Configuration.ConfigurationSettings.AppSettings("ConnectionString"))

        sql = "" : sql = sql & "SELECT seikai, setsumeibun"
        sql = sql & " FROM tbl_question"
        sql = sql & " WHERE contents_code = @contents_code"
        sql = sql & "   AND seqno         = @seqno"
        sql = sql & "   AND mondai_bangou = @mondai_bangou"
        sql = sql & "   AND mondai_seqno  = @mondai_seqno"
        DB.Command.CommandText = sql
        DB.Command.Parameters.Add("@contents_code", NpgsqlDbType.Varchar).Value = contents_code
        DB.Command.Parameters.Add("@seqno", NpgsqlDbType.Numeric).Value = seqno
        DB.Command.Parameters.Add("@mondai_bangou", NpgsqlDbType.Numeric).Value = mondai_bangou
        DB.Command.Parameters.Add("@mondai_seqno", NpgsqlDbType.Numeric).Value = mondai_seqno
        Try
            DB.Connection.Open()
            DB.DataReader = DB.Command.ExecuteReader()
            ' Only the first matching row is read. Both sides are trimmed before comparing, and
            ' appending "" turns a NULL seikai into an empty string.
            If DB.DataReader.Read Then
                '解答と正解の比較
                If Trim(kaitou) = Trim(DB.DataReader.Item("seikai") & "") Then
                    Response.Write("正解<br>")
                Else
                    Response.Write("不正解<br>")
                End If
                Response.Write("正解：" & Server.HtmlEncode(Trim(DB.DataReader.Item("seikai") & "")) & "<br>")
                ' The text is encoded before CRLF becomes <br>, so the added breaks stay markup
                ' and stored tags show as text.
                Response.Write(Replace(Server.HtmlEncode(Trim(DB.DataReader.Item("setsumeibun") & "")), vbCrLf, "<br>") & "<br>")
            Else
                Response.Write("該当データがＤＢにありません。")
            End If
        Catch Exp As Exception
            ' The error is written and swallowed, so Page_Load still writes the next-question
            ' link.
            Response.Write(Err.Number & ":" & Err.Description)
        Finally
            DB.Close()
        End Try

    End Sub
End Class
