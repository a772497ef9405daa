' Stores one survey answer and then offers a link back to the question page. Page_Load requires
' contents_code, seqno and shitsumon_bangou in the query string and passes them, with kaitou, to
' DataBaseWrite. DataBaseWrite inserts a single row into tbl_kaitouhyou inside a transaction.
' Page_Load then writes a 次へ link carrying the same three values. Since shitsumonhyou.aspx looks
' for the smallest number above the one it gets, following the link shows the next question or the
' closing message.
Option Strict Off
Option Explicit On
Imports NpgsqlTypes

Public Class shitsumonhyoutouroku
    Inherits System.Web.UI.Page

#Region " Web Form デザイナで生成されたコード "

    'この呼び出しは、Web Form デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        '開発者のコードであらかじめ ASP.NET ページを初期化するには、この関数 InitializeComponent を使用してください。
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' There is no IsPostBack check, so every request, reloads included, runs the insert again.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Request.QueryString("contents_code") = "" Then      'パラメータ不正
            RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
            Exit Sub
        End If

        If Request.QueryString("seqno") = "" Then              'パラメータ不正
            RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
            Exit Sub
        End If

        If Request.QueryString("shitsumon_bangou") = "" Then   'パラメータ不正
            RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
            Exit Sub
        End If

        Call DataBaseWrite(Request.QueryString("contents_code"), CLng(Request.QueryString("seqno")), CLng(Request.QueryString("shitsumon_bangou")), Request.QueryString("kaitou"))

        ' The link is written even when DataBaseWrite reported an error, because DataBaseWrite
        ' catches failures itself.
        Response.Write("<br><a href='shitsumonhyou.aspx?contents_code=" & Server.UrlEncode(Request.QueryString("contents_code")).Replace("'", "%27") & _
                       "&seqno=" & Server.UrlEncode(Request.QueryString("seqno")).Replace("'", "%27") & _
                       "&shitsumon_bangou=" & Server.UrlEncode(Request.QueryString("shitsumon_bangou")).Replace("'", "%27") & "'>次へ</a>")
    End Sub

    ''' <summary>
    ''' The insert runs inside an explicit transaction: it is committed after the row is written and
    ''' rolled back from the Catch.
    ''' </summary>
    Sub DataBaseWrite(ByVal contents_code As String, ByVal seqno As Long, ByVal shitsumon_bangou As Long, ByVal kaitou As String)
        Dim sql As String = ""
        Dim DB As New DataBaseAccess(Configuration.ConfigurationSettings.AppSettings("ConnectionString"))

        Try
            DB.Connection.Open()
            '--- 追加処理 -------------------------------------------------------------------------------------------
            DB.Command.Transaction = DB.Connection.BeginTransaction()              'トランザクションの開始
            sql = "" : sql = sql & "INSERT into tbl_kaitouhyou "
            sql = sql & "(" 'アンケート解答表
            sql = sql & " contents_code,"
            sql = sql & " seqno,"
            sql = sql & " shitsumon_bangou,"
            sql = sql & " kaitou,"
            sql = sql & " touroku_nichiji,"
            sql = sql & " tourokusya_code,"
            sql = sql & " tourokusya_name,"
            sql = sql & " koushin_nichiji,"
            sql = sql & " koushinsya_code,"
            sql = sql & " koushinsya_name"
            sql = sql & ") "
            sql = sql & "VALUES("
            sql = sql & " @contents_code,"
            sql = sql & " @seqno,"
            sql = sql & " @shitsumon_bangou,"
            sql = sql & " @kaitou,"
            sql = sql & " @WriteDateTime,"                      'タイムスタンプ
            ' The registrant and updater code and name columns always receive empty strings.
            sql = sql & " '',"
            sql = sql & " '',"
            sql = sql & " @WriteDateTime,"                      'タイムスタンプ
            sql = sql & " '',"
            sql = sql & " ''"
            sql = sql & ")" 'アンケート解答表
            DB.Command.CommandText = sql
            ' Clearing the parameters first ensures the command holds only this insert's five
            ' parameters.
            DB.Command.Parameters.Clear()
            DB.Command.Parameters.Add("@contents_code", NpgsqlDbType.Varchar).Value = contents_code
            DB.Command.Parameters.Add("@seqno", NpgsqlDbType.Numeric).Value = seqno
            DB.Command.Parameters.Add("@shitsumon_bangou", NpgsqlDbType.Unknown).Value = shitsumon_bangou
            DB.Command.Parameters.Add("@kaitou", NpgsqlDbType.Varchar).Value = kaitou
            ' One string such as 2024/01/31 09:05:07.123 fills both the registration and update
            ' timestamps and is sent as Varchar.
            DB.Command.Parameters.Add("@WriteDateTime", NpgsqlDbType.Varchar).Value = Format(Now, "yyyy/MM/dd HH:mm:ss.fff")
            DB.Command.ExecuteNonQuery()
            DB.Command.Transaction.Commit()
        Catch Exp As Exception
            ' The Nothing check covers a failure that happens before BeginTransaction has set a
            ' transaction on the command.
            If Not DB.Command.Transaction Is Nothing Then DB.Command.Transaction.Rollback()
            Response.Write(Err.Number & ":" & Err.Description)
        Finally
            DB.Close()
        End Try

    End Sub
End Class
