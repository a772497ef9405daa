' Shows one question of a survey, identified by contents_code and seqno, and passes the typed
' answer on to shitsumonhyoutouroku.aspx. On the first load, Page_Load asks
' GetMinimumShitsumonBangou for the smallest question number above the one in the query string.
' GetExistCount then counts the rows that share that number, and OutputNaiyou uses that count to
' choose one of those rows for the labels. Each helper opens its own DataBaseAccess and closes it
' in Finally. The answer button carries the shown number forward, so the link back from the
' registration page moves on to the next number.
Option Strict Off
Option Explicit On
Imports NpgsqlTypes

Partial Public Class shitsumonhyou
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

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs only on the first request, so a postback from the answer button does not choose a
        ' new question, and lblShitsumon_bangou keeps the text that btnKaitou_Click reads.
        If IsPostBack Then Exit Sub
        Dim contents_code As String = ""
        Dim existCount As Integer
        Dim seqno As Long = 0
        Dim shitsumon_bangou As Long = 0

        ' A missing or empty key sends the whole parent frame set back to index.htm.
        If Request.QueryString("contents_code") = "" Then      'パラメータ不正
            RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
            Exit Sub
        End If
        contents_code = Request.QueryString("contents_code")

        If Request.QueryString("seqno") = "" Then              'パラメータ不正
            RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
            Exit Sub
        End If
        seqno = CLng(Request.QueryString("seqno"))

        ' Example: given 2 with rows numbered 1, 3, 3 and 5, the result is 3; a start of 0 gives
        ' the lowest number above 0.
        shitsumon_bangou = GetMinimumShitsumonBangou(contents_code, seqno, CLng(Request.QueryString("shitsumon_bangou")))

        ' Both values are zero only when the survey was asked for from its start and no question
        ' number above 0 was found.
        If CDbl(Request.QueryString("shitsumon_bangou")) = 0 And shitsumon_bangou = 0 Then
            Dim i As Integer
            For i = 0 To Me.Controls.Count - 1
                Me.Controls.Item(i).Visible = False
            Next

            Response.Write("エラー：データがありません。アンケートデータが登録されていません。<br>")
            Exit Sub
        End If

        existCount = CInt(GetExistCount(contents_code, seqno, shitsumon_bangou))

        ' No rows for the chosen number means every control is hidden and only a message is
        ' written.
        If existCount = 0 Then
            Dim i As Integer
            For i = 0 To Me.Controls.Count - 1
                Me.Controls.Item(i).Visible = False
            Next
            ' A start of 0 here means no rows at all; a nonzero start means no higher number
            ' existed, so the lookup fell back to 0 and the survey is treated as finished.
            If CDbl(Request.QueryString("shitsumon_bangou")) = 0 Then
                Response.Write("エラー：データがありません。アンケートデータが登録されていません。<br>")
            Else
                Response.Write("アンケートにご協力ありがとうございました。<br>")
            End If
        Else
            Call OutputNaiyou(contents_code, seqno, shitsumon_bangou, existCount)
        End If

    End Sub

    ''' <summary>
    ''' Ascending order with LIMIT 1 gives the next number; the function returns 0 when there is
    ''' none, and the empty Catch also leaves 0 when the query fails.
    ''' </summary>
    Function GetMinimumShitsumonBangou(ByVal contents_code As String, ByVal seqno As Long, ByVal shitsumon_bangou As Long) As Long
        Dim sql As String = ""
        Dim DB As New DataBaseAccess(Configuration.ConfigurationSettings.AppSettings("ConnectionString"))
        Dim Minimum_shitsumon_bangou As Long = 0

        sql = "" : sql = sql & "SELECT shitsumon_bangou"
        sql = sql & " FROM tbl_shitsumonhyou"
        sql = sql & " WHERE contents_code    = @contents_code"
        sql = sql & "   AND seqno            = @seqno"
        sql = sql & "   AND shitsumon_bangou > @shitsumon_bangou"
        sql = sql & " ORDER BY contents_code, seqno, shitsumon_bangou"
        sql = sql & " LIMIT 1"
        DB.Command.CommandText = sql
        DB.Command.Parameters.Add("@contents_code", NpgsqlDbType.Varchar).Value = contents_code
        DB.Command.Parameters.Add("@seqno", NpgsqlDbType.Numeric).Value = seqno
        DB.Command.Parameters.Add("@shitsumon_bangou", NpgsqlDbType.Unknown).Value = shitsumon_bangou
        Try
            DB.Connection.Open()
            DB.DataReader = DB.Command.ExecuteReader()
            If DB.DataReader.Read Then
                Minimum_shitsumon_bangou = CLng(DB.DataReader.Item("shitsumon_bangou"))
            End If
        Catch Exp As Exception
        Finally
            DB.Close()
        End Try

        Return (Minimum_shitsumon_bangou)

    End Function

    ''' <summary>
    ''' Grouping on the same columns the filter fixes yields at most one row, so the count is read
    ''' from that row, or stays 0 when no row comes back.
    ''' </summary>
    Function GetExistCount(ByVal contents_code As String, ByVal seqno As Long, ByVal shitsumon_bangou As Long) As Long
        Dim sql As String = ""
        Dim DB As New DataBaseAccess(Configuration.ConfigurationSettings.AppSettings("ConnectionString"))
        Dim Exist_Count As Long = 0

        sql = "" : sql = sql & "SELECT contents_code, seqno, shitsumon_bangou, count(*) AS data_count"
        sql = sql & " FROM tbl_shitsumonhyou"
        sql = sql & " WHERE contents_code    = @contents_code"
        sql = sql & "   AND seqno            = @seqno"
        sql = sql & "   AND shitsumon_bangou = @shitsumon_bangou"
        sql = sql & " GROUP BY contents_code, seqno, shitsumon_bangou"
        sql = sql & " LIMIT 1"
        DB.Command.CommandText = sql
        DB.Command.Parameters.Add("@contents_code", NpgsqlDbType.Varchar).Value = contents_code
        DB.Command.Parameters.Add("@seqno", NpgsqlDbType.Numeric).Value = seqno
        DB.Command.Parameters.Add("@shitsumon_bangou", NpgsqlDbType.Unknown).Value = shitsumon_bangou
        Try
            DB.Connection.Open()
            DB.DataReader = DB.Command.ExecuteReader()
            If DB.DataReader.Read Then
                Exist_Count = CLng(DB.DataReader.Item("data_count"))
            End If
        Catch Exp As Exception
        Finally
            DB.Close()
        End Try

        Return (Exist_Count)

    End Function

    ''' <summary>
    ''' The offset argument is the row count from GetExistCount, not a position; it bounds which of
    ''' the rows sharing one question number is shown.
    ''' </summary>
    Sub OutputNaiyou(ByVal contents_code As String, ByVal seqno As Long, ByVal shitsumon_bangou As Long, ByVal offset As Integer)
        Dim sql As String = ""
        Dim DB As New DataBaseAccess(Configuration.ConfigurationSettings.AppSettings("ConnectionString"))

        Dim i As Integer

        sql = "" : sql = sql & "SELECT *"
        sql = sql & " FROM tbl_shitsumonhyou"
        sql = sql & " WHERE contents_code    = @contents_code"
        sql = sql & "   AND seqno            = @seqno"
        sql = sql & "   AND shitsumon_bangou = @shitsumon_bangou"
        sql = sql & " ORDER BY contents_code ASC, seqno ASC, shitsumon_bangou ASC"
        sql = sql & " LIMIT 1"
        ' OFFSET is GetRandomValue(offset) minus one, so a return of 1 picks the first row and a
        ' return equal to offset the last; any value outside 1 to offset yields no row and falls
        ' into the Else branch.
        sql = sql & " OFFSET " & GetRandomValue(offset) - 1
        DB.Command.CommandText = sql
        DB.Command.Parameters.Add("@contents_code", NpgsqlDbType.Varchar).Value = contents_code
        DB.Command.Parameters.Add("@seqno", NpgsqlDbType.Numeric).Value = seqno
        DB.Command.Parameters.Add("@shitsumon_bangou", NpgsqlDbType.Unknown).Value = shitsumon_bangou
        Try
            DB.Connection.Open()
            DB.DataReader = DB.Command.ExecuteReader()
            If DB.DataReader.Read Then
                lblShitsumon_bangou.Text = CStr(DB.DataReader.Item("shitsumon_bangou"))
                ' The text is trimmed and each CRLF becomes <br>, so line breaks entered for the
                ' question show in the label.
                lblShitsumon_naiyou.Text = Replace(Trim(CStr(DB.DataReader.Item("shitsumon_naiyou"))), vbCrLf, "<br>")
            Else
                For i = 0 To Me.Controls.Count - 1
                    Me.Controls.Item(i).Visible = False
                Next
                Response.Write("該当データがＤＢにありません。")
            End If
        Catch Exp As Exception
            ' A failure is written to the page as the Err number and description instead of being
            ' raised.
            Response.Write(Err.Number & ":" & Err.Description)
        Finally
            DB.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Sends the main frame to the registration page with the survey keys, the shown number and the
    ''' answer; each value is URL-encoded and any apostrophe becomes %27, so it cannot close the
    ''' single-quoted script string.
    ''' </summary>
    Private Sub btnKaitou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKaitou.Click
        RegisterStartupScript("kaitou", "<script language='javascript'>parent.main.location.href='shitsumonhyoutouroku.aspx?" & _
                                        "contents_code=" & Server.UrlEncode(Request.QueryString("contents_code")).Replace("'", "%27") & _
                                        "&seqno=" & Server.UrlEncode(Request.QueryString("seqno")).Replace("'", "%27") & _
                                        "&shitsumon_bangou=" & Server.UrlEncode(lblShitsumon_bangou.Text).Replace("'", "%27") & _
                                        "&kaitou=" & Server.UrlEncode(txtKaitou.Text).Replace("'", "%27") & _
                                        "'</script>")
    End Sub
End Class
