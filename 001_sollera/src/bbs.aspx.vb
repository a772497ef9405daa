Option Explicit On 

Imports System.Configuration

''' <summary>
''' Renders one page of a discussion board for the contents code in the query string: top-level
''' posts (henshin_no 0), newest first, each followed by its replies, with optional search words
''' that filter threads and are bolded in the text. Page_Load first turns the search text into a SQL
''' condition fragment kept in a field. It then picks MakeSqlLatest, MakeSqlPrev or MakeSqlNext from
''' the move parameter, and each builder returns SQL and leaves matching parameters on the shared
''' command. The first and last post numbers shown decide the prev and next links, which carry
''' number, direction and search text into the next request.
''' </summary>
Public Class bbs
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Space-separated search words as HTML-encoded text; GetOutputStyle reads it to bold matches,
    ''' and the prev/next links pass it on as KensakuJouken.
    ''' </summary>
    Private KensakuJouken As String = ""
    ''' <summary>
    ''' WHERE fragment starting with " AND (" built by GetSqlKensakuMojiretsu, or empty for no
    ''' search; every SQL builder and the link checks append it, so Page_Load must set it before
    ''' calling them.
    ''' </summary>
    Private SqlKensakuMojiretsu As String = ""

#Region " Web フォーム デザイナで生成されたコード "

    Protected WithEvents hlinkPrev As System.Web.UI.WebControls.HyperLink
    Protected WithEvents txtKensakuJouken As System.Web.UI.WebControls.TextBox
    Protected WithEvents hlinkNext As System.Web.UI.WebControls.HyperLink
    Protected WithEvents btnKensaku As System.Web.UI.WebControls.Button
    Protected WithEvents hlinkToukou As System.Web.UI.WebControls.HyperLink

    Private designerPlaceholderDeclaration As System.Object

    'コントロールの追加に Web フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: この呼び出しは、Web フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Trims and HTML-encodes on every load, before either branch, so both the SQL fragment and
        ' the bolding work on encoded text; for example a&b is searched as a&amp;b.
        txtKensakuJouken.Text = Server.HtmlEncode(Trim(txtKensakuJouken.Text))

        If IsPostBack = True Then
            KensakuJouken = txtKensakuJouken.Text
            SqlKensakuMojiretsu = GetSqlKensakuMojiretsu(txtKensakuJouken.Text)
        Else
            ' A missing query value is Nothing, which VB compares equal to "", so both the absent
            ' and the empty case mean no search.
            If Request.QueryString("KensakuJouken") = "" Then
                KensakuJouken = ""
            Else
                KensakuJouken = Server.HtmlEncode(Request.QueryString("KensakuJouken"))
                txtKensakuJouken.Text = KensakuJouken
            End If
            SqlKensakuMojiretsu = GetSqlKensakuMojiretsu(KensakuJouken)
        End If

        ' The search fields are already set at this point; without a contents code the startup
        ' script sends the parent frame to index.htm and nothing else is rendered.
        If Request.QueryString("contents_code") = "" Then
            RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
            Exit Sub
        End If

        ' Both links start empty and get a URL only if the existence checks after the loop find
        ' more posts in that direction.
        hlinkPrev.NavigateUrl = ""
        hlinkNext.NavigateUrl = ""
        hlinkToukou.NavigateUrl = "bbstoukou.aspx?contents_code=" & Request.QueryString("contents_code")

        'スペースを取る
        Response.Write("<br><br><br>")

        Dim db As DataBaseAccess = New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))
        ' A second connection is used for replies because db's reader stays open while each post's
        ' replies are read.
        Dim db_henshin As DataBaseAccess = New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))

        Dim SqlString As String = ""

        ' The first row read replaces this start value; if no row is read it stays as is and goes
        ' into the prev-link condition unchanged.
        Dim HatsugenNoSaishin As Long = 9999999999
        Dim HatsugenNoSaiko As Long = 0

        ' An absent move parameter is Nothing, while an empty or unknown value reaches the Else
        ' branch; both end at the latest page.
        If Request.QueryString("move") Is Nothing Then
            'クエリーストリングが無い場合はソート順 号数の降順の最新データ
            SqlString = MakeSqlLatest(db)
        ElseIf Request.QueryString("move") = "prev" Then
            SqlString = MakeSqlPrev(db)
        ElseIf Request.QueryString("move") = "next" Then
            SqlString = MakeSqlNext(db)
        Else
            SqlString = MakeSqlLatest(db)
        End If
        ' Only CommandText is set here, so the query relies on the parameters each Make method
        ' left on db.Command; those methods close db in their Finally, and it is opened again
        ' below.
        db.Command.CommandText = SqlString

        Try

            db.Connection.Open()
            db_henshin.Connection.Open()

            db.DataReader = db.Command.ExecuteReader()

            Dim lngCount As Long = 1

            Do Until db.DataReader.Read = False

                ' Rows come in descending order, so the first row holds the highest post number on
                ' the page and the last row read leaves the lowest in HatsugenNoSaiko.
                If lngCount = 1 Then
                    HatsugenNoSaishin = CType(db.DataReader("hatsugen_no"), Long)
                End If
                HatsugenNoSaiko = CType(db.DataReader("hatsugen_no"), Long)

                Response.Write("<hr>")
                Response.Write("<font size='+1' color='blue'><b>" & db.DataReader("title") & "</b></font><br>")
                ' The timestamp is cut to its first 19 characters. Delete and reply links use the
                ' URL-encoded contents code from GetContentsCodeParam because they sit inside
                ' single-quoted href attributes.
                Response.Write("<font color='green'> 投稿者：" & db.DataReader("user_name") & " 投稿日時：" & Left(CType(db.DataReader("touroku_nichiji"), String), 19) & " 発言番号：" & db.DataReader("hatsugen_no") & "  <a href='bbsdel.aspx?contents_code=" & GetContentsCodeParam() & "&hatsugen_no=" & db.DataReader("hatsugen_no") & "&henshin_no=0'>削除</a>  <a href='bbshenshin.aspx?contents_code=" & GetContentsCodeParam() & "&hatsugen_no=" & db.DataReader("hatsugen_no") & "&henshin_no=" & db.DataReader("henshin_no") & "'>返信</a>  <a href='bbsmail.aspx?contents_code=" & GetContentsCodeParam() & "&hatsugen_no=" & db.DataReader("hatsugen_no") & "'>お知らせメール</a></font><br>")
                Response.Write(Me.GetOutputStyle(CType(db.DataReader("naiyou"), String)) & " <br>")

                ' Replies are rows sharing the post's contents_code and hatsugen_no with a nonzero
                ' henshin_no, listed by henshin_no ascending under the post.
                SqlString = ""
                SqlString = SqlString & "SELECT tbl_bbs.*"
                SqlString = SqlString & " FROM tbl_bbs"
                SqlString = SqlString & " WHERE contents_code = @contents_code"
                SqlString = SqlString & "   AND hatsugen_no   = @hatsugen_no"
                SqlString = SqlString & "   AND henshin_no    <> 0"
                SqlString = SqlString & " ORDER BY hatsugen_no DESC, henshin_no ASC"

                ' Parameters are cleared on each pass because the same command is reused for every
                ' post on the page.
                db_henshin.Command.Parameters.Clear()
                db_henshin.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Unknown).Value = db.DataReader("contents_code")
                db_henshin.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = db.DataReader("hatsugen_no")

                db_henshin.Command.CommandText = SqlString

                db_henshin.DataReader = db_henshin.Command.ExecuteReader()

                Do Until db_henshin.DataReader.Read = False
                    Response.Write("<br>")
                    Response.Write("<font color='teal'> 返信者：" & db_henshin.DataReader("user_name") & " 返信日時：" & Left(CType(db_henshin.DataReader("touroku_nichiji"), String), 19) & " 返信番号：" & db_henshin.DataReader("henshin_no") & "  <a href='bbsdel.aspx?contents_code=" & GetContentsCodeParam() & "&hatsugen_no=" & db_henshin.DataReader("hatsugen_no") & "&henshin_no=" & db_henshin.DataReader("henshin_no") & "'>削除</a>  <a href='bbshenshin.aspx?contents_code=" & GetContentsCodeParam() & "&hatsugen_no=" & db_henshin.DataReader("hatsugen_no") & "&henshin_no=" & db_henshin.DataReader("henshin_no") & "'>返信</a></font><br>")
                    Response.Write(Me.GetOutputStyle(CType(db_henshin.DataReader("naiyou"), String)) & " <br>")
                Loop

                ' The reply reader must be closed before the next post's reply query runs on the
                ' same connection.
                db_henshin.DataReader.Close()

                lngCount = lngCount + 1

            Loop

            ' Newer matching posts above the first one shown mean a previous page exists; the link
            ' hands that first number to MakeSqlPrev.
            If IsExistTable("tbl_bbs", "hatsugen_no", "contents_code", Request.QueryString("contents_code"), "", "", "", "", "", "", "", "", "hatsugen_no > " & HatsugenNoSaishin & SqlKensakuMojiretsu) = True Then
                hlinkPrev.NavigateUrl = "bbs.aspx?contents_code=" & Request.QueryString("contents_code") & "&hatsugen_no=" & HatsugenNoSaishin & "&move=prev&KensakuJouken=" & KensakuJouken
            End If

            ' Older matching posts below the last one shown mean a next page exists; the link
            ' hands that last number to MakeSqlNext.
            If IsExistTable("tbl_bbs", "hatsugen_no", "contents_code", Request.QueryString("contents_code"), "", "", "", "", "", "", "", "", "hatsugen_no < " & HatsugenNoSaiko & SqlKensakuMojiretsu) = True Then
                hlinkNext.NavigateUrl = "bbs.aspx?contents_code=" & Request.QueryString("contents_code") & "&hatsugen_no=" & HatsugenNoSaiko & "&move=next&KensakuJouken=" & KensakuJouken
            End If

        Catch ex As Exception
            ' Any failure while reading or rendering is written into the page as error number and
            ' description, and the Finally still closes both connections.
            Response.Write(Err.Number & ":" & Err.Description)
        Finally
            db.Close()
            db_henshin.Close()
        End Try
    End Sub

    Private Function GetContentsCodeParam() As String
        ' HttpUtility.UrlEncode leaves apostrophes as they are, so they are replaced with %27 to
        ' keep the value from ending the single-quoted href early.
        Return Replace(Server.UrlEncode(Request.QueryString("contents_code")), "'", "%27")
    End Function

    ''' <summary>
    ''' Counts top-level posts whose thread has any row matching the search fragment. It uses its
    ''' own connection and returns 0 when no row is read or anything fails.
    ''' </summary>
    Public Function GetAllDataCount() As Long

        GetAllDataCount = 0

        Dim db As DataBaseAccess = New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))

        Dim SqlString As String = ""

        SqlString = SqlString & "SELECT COUNT(*) AS data_count"
        SqlString = SqlString & " FROM tbl_bbs"
        SqlString = SqlString & " WHERE contents_code = @contents_code"
        SqlString = SqlString & "   AND henshin_no    = 0"
        SqlString = SqlString & "   AND hatsugen_no IN (SELECT DISTINCT hatsugen_no FROM tbl_bbs WHERE contents_code = @contents_code " & SqlKensakuMojiretsu & ")"

        db.Command.CommandText = SqlString

        db.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Request.QueryString("contents_code")

        Try

            db.Connection.Open()

            db.DataReader = db.Command.ExecuteReader()

            If db.DataReader.Read = True Then
                GetAllDataCount = CType(db.DataReader("data_count"), Long)
            End If

        Catch e As Exception
            Exit Function
        Finally
            db.Close()
        End Try

    End Function

    Public Function MakeSqlLatest(ByVal db As DataBaseAccess) As String

        Dim SqlString As String = ""

        SqlString = SqlString & "SELECT tbl_bbs.*"
        SqlString = SqlString & " FROM tbl_bbs"
        SqlString = SqlString & " WHERE contents_code = @contents_code"
        SqlString = SqlString & "   AND henshin_no    = 0"
        ' The subquery scans every row, replies included, so a thread appears when either its post
        ' or any reply matches the search words.
        SqlString = SqlString & "   AND hatsugen_no IN (SELECT DISTINCT hatsugen_no FROM tbl_bbs WHERE contents_code = @contents_code " & SqlKensakuMojiretsu & ")"
        SqlString = SqlString & " ORDER BY hatsugen_no DESC, henshin_no ASC"
        SqlString = SqlString & " LIMIT " & ConfigurationSettings.AppSettings("bbs_page_count")

        db.Command.Parameters.Clear()
        db.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Request.QueryString("contents_code")

        Return (SqlString)

    End Function

    ''' <summary>
    ''' Builds the page just above a given post number. A missing or non-numeric hatsugen_no falls
    ''' back to a high start value, and when no newer matching posts exist the latest page is built
    ''' instead.
    ''' </summary>
    Public Function MakeSqlPrev(ByVal db As DataBaseAccess) As String

        Dim SqlString As String
        Dim LatestHatsugenNo As Long

        If Request.QueryString("hatsugen_no") Is Nothing Or IsNumeric(Request.QueryString("hatsugen_no")) = False Then
            LatestHatsugenNo = 9999999999
        Else
            LatestHatsugenNo = CType(Request.QueryString("hatsugen_no"), Long)
        End If

        SqlString = ""
        ' The count of newer matching top-level posts sets the OFFSET below and chooses between
        ' this page and the latest page.
        SqlString = SqlString & "SELECT COUNT(*) AS data_count"
        SqlString = SqlString & " FROM tbl_bbs"
        SqlString = SqlString & " WHERE contents_code = @contents_code"
        SqlString = SqlString & "   AND hatsugen_no   > @hatsugen_no"
        SqlString = SqlString & "   AND henshin_no    = 0"
        SqlString = SqlString & "   AND hatsugen_no IN (SELECT DISTINCT hatsugen_no FROM tbl_bbs WHERE contents_code = @contents_code " & SqlKensakuMojiretsu & ")"

        db.Command.CommandText = SqlString
        db.Command.Parameters.Clear()
        db.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Request.QueryString("contents_code")
        db.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = LatestHatsugenNo
        Try

            db.Connection.Open()
            db.DataReader = db.Command.ExecuteReader()
            If db.DataReader.Read = True Then
                ' Return inside Try still runs the Finally, so db is closed before Page_Load uses
                ' it.
                If db.DataReader("data_count") = 0 Then
                    '次の発言号数が存在しない場合は最新データ
                    Return (MakeSqlLatest(db))
                Else
                    SqlString = ""
                    SqlString = SqlString & "SELECT tbl_bbs.*"
                    SqlString = SqlString & " FROM tbl_bbs"
                    SqlString = SqlString & " WHERE contents_code = @contents_code"
                    SqlString = SqlString & "   AND hatsugen_no   > @hatsugen_no"
                    SqlString = SqlString & "   AND henshin_no    = 0"
                    SqlString = SqlString & "   AND hatsugen_no IN (SELECT DISTINCT hatsugen_no FROM tbl_bbs WHERE contents_code = @contents_code " & SqlKensakuMojiretsu & ")"
                    SqlString = SqlString & " ORDER BY hatsugen_no DESC, henshin_no ASC"
                    SqlString = SqlString & " LIMIT " & ConfigurationSettings.AppSettings("bbs_page_count")
                    ' With page size 10 and 25 newer posts, OFFSET is 25-10=15; skipping the 15
                    ' newest in descending order leaves the 10 just above the given number. With
                    ' only 4 newer posts there is no OFFSET and LIMIT returns all 4.
                    If db.DataReader("data_count") - ConfigurationSettings.AppSettings("bbs_page_count") >= 0 Then
                        SqlString = SqlString & " OFFSET " & db.DataReader("data_count") - ConfigurationSettings.AppSettings("bbs_page_count")
                    End If

                    db.Command.Parameters.Clear()
                    db.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Request.QueryString("contents_code")
                    db.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = LatestHatsugenNo

                    Return (SqlString)
                End If
            Else
                Return (MakeSqlLatest(db))
            End If

        Catch e As Exception
            ' On failure the error is written to the page and the function returns Nothing.
            Response.Write(Err.Number & ":" & Err.Description)
            Exit Function
        Finally
            db.Close()
        End Try

    End Function

    ''' <summary>
    ''' Builds the page just below a given post number. A missing or non-numeric hatsugen_no becomes
    ''' 1, which leaves no older posts, so that case lands on the last page.
    ''' </summary>
    Public Function MakeSqlNext(ByVal db As DataBaseAccess) As String

        Dim SqlString As String
        Dim LatestHatsugenNo As Long

        If Request.QueryString("hatsugen_no") Is Nothing Or IsNumeric(Request.QueryString("hatsugen_no")) = False Then
            LatestHatsugenNo = 1
        Else
            LatestHatsugenNo = CType(Request.QueryString("hatsugen_no"), Long)
        End If

        SqlString = ""
        ' Unlike MakeSqlPrev, this count has no search fragment, so it counts all older top-level
        ' posts for the contents code.
        SqlString = SqlString & "SELECT COUNT(*) AS data_count"
        SqlString = SqlString & " FROM tbl_bbs"
        SqlString = SqlString & " WHERE contents_code = @contents_code"
        SqlString = SqlString & "   AND hatsugen_no   < @hatsugen_no"
        SqlString = SqlString & "   AND henshin_no    = 0"

        db.Command.CommandText = SqlString
        db.Command.Parameters.Clear()
        db.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Request.QueryString("contents_code")
        db.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = LatestHatsugenNo
        Try

            db.Connection.Open()
            db.DataReader = db.Command.ExecuteReader()
            If db.DataReader.Read = True Then
                ' With no older posts, the last page is built instead: with 23 matching posts in
                ' all and page size 10, OFFSET 13 in descending order gives the 10 oldest.
                If db.DataReader("data_count") = 0 Then
                    Dim AllDataCount As Long = Me.GetAllDataCount()
                    SqlString = ""
                    SqlString = SqlString & "SELECT tbl_bbs.*"
                    SqlString = SqlString & " FROM tbl_bbs"
                    SqlString = SqlString & " WHERE contents_code = @contents_code"
                    SqlString = SqlString & "   AND henshin_no    = 0"
                    SqlString = SqlString & "   AND hatsugen_no IN (SELECT DISTINCT hatsugen_no FROM tbl_bbs WHERE contents_code = @contents_code " & SqlKensakuMojiretsu & ")"
                    SqlString = SqlString & " ORDER BY hatsugen_no DESC, henshin_no ASC"
                    SqlString = SqlString & " LIMIT " & ConfigurationSettings.AppSettings("bbs_page_count")
                    If AllDataCount - CType(ConfigurationSettings.AppSettings("bbs_page_count"), Double) >= 0 Then
                        SqlString = SqlString & " OFFSET " & CType(AllDataCount - CType(ConfigurationSettings.AppSettings("bbs_page_count"), Double), String)
                    End If
                    db.Command.Parameters.Clear()
                    db.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Request.QueryString("contents_code")

                    Return (SqlString)
                Else
                    SqlString = ""
                    SqlString = SqlString & "SELECT tbl_bbs.*"
                    SqlString = SqlString & " FROM tbl_bbs"
                    SqlString = SqlString & " WHERE contents_code = @contents_code"
                    SqlString = SqlString & "   AND hatsugen_no   < @hatsugen_no"
                    SqlString = SqlString & "   AND henshin_no    = 0"
                    SqlString = SqlString & "   AND hatsugen_no IN (SELECT DISTINCT hatsugen_no FROM tbl_bbs WHERE contents_code = @contents_code " & SqlKensakuMojiretsu & ")"
                    SqlString = SqlString & " ORDER BY hatsugen_no DESC, henshin_no ASC"
                    ' OFFSET 0 with descending order yields the page-size posts directly below the
                    ' given number.
                    SqlString = SqlString & " LIMIT " & ConfigurationSettings.AppSettings("bbs_page_count") & " OFFSET 0"

                    db.Command.Parameters.Clear()
                    db.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Request.QueryString("contents_code")
                    db.Command.Parameters.Add("@hatsugen_no", NpgsqlTypes.NpgsqlDbType.Unknown).Value = LatestHatsugenNo

                    Return (SqlString)
                End If
            Else
                Return (MakeSqlLatest(db))
            End If

        Catch e As Exception
            Response.Write(Err.Number & ":" & Err.Description)
            Exit Function
        Finally
            db.Close()
        End Try

    End Function

    ''' <summary>
    ''' Splits the search text into words and builds " AND (" plus OR-joined LIKE tests on title and
    ''' naiyou, then ")". Backslashes are doubled and single quotes doubled before any word is
    ''' copied into the quoted patterns.
    ''' </summary>
    Public Function GetSqlKensakuMojiretsu(ByVal strKensaku As String) As String

        Dim i As Integer
        Dim strKensakuJouken As String = ""
        Dim strKensakuJoukenTitle As String = ""
        Dim strKensakuJoukenNaiyou As String = ""

        strKensaku = Replace(Replace(strKensaku, "\", "\\"), "'", "''")

        strKensakuJouken = ""
        For i = 1 To Len(strKensaku)
            ' A character that Trim reduces to empty ends the current word, and the empty check
            ' skips runs of several separators.
            If Trim(Mid(strKensaku, i, 1)) = "" Then
                If strKensakuJouken <> "" Then
                    strKensakuJoukenTitle = strKensakuJoukenTitle & " OR tbl_bbs.title LIKE '%" & strKensakuJouken & "%'"
                    strKensakuJoukenNaiyou = strKensakuJoukenNaiyou & " OR tbl_bbs.naiyou LIKE '%" & strKensakuJouken & "%'"
                End If
                strKensakuJouken = ""
            Else
                strKensakuJouken = strKensakuJouken & Mid(strKensaku, i, 1)
            End If
        Next
        ' The last word has no separator after it, so it is added after the loop.
        If strKensakuJouken <> "" Then
            strKensakuJoukenTitle = strKensakuJoukenTitle & " OR tbl_bbs.title LIKE '%" & strKensakuJouken & "%'"
            strKensakuJoukenNaiyou = strKensakuJoukenNaiyou & " OR tbl_bbs.naiyou LIKE '%" & strKensakuJouken & "%'"
        End If

        ' All title tests come before all naiyou tests; "foo bar" gives title LIKE '%foo%' OR
        ' title LIKE '%bar%' OR naiyou LIKE '%foo%' OR naiyou LIKE '%bar%'.
        strKensakuJouken = strKensakuJoukenTitle & strKensakuJoukenNaiyou

        If strKensakuJouken = "" Then
            GetSqlKensakuMojiretsu = ""
        Else
            ' Dropping 4 characters removes the leading " OR " from the first test.
            GetSqlKensakuMojiretsu = " AND (" & Right(strKensakuJouken, Len(strKensakuJouken) - 4) & ")"
        End If

    End Function

    ''' <summary>
    ''' Turns CRLF line breaks into &lt;br&gt;, then wraps each occurrence of each search word from
    ''' the KensakuJouken field in &lt;B&gt; tags. Page_Load must set the field before rendering.
    ''' </summary>
    Public Function GetOutputStyle(ByVal TEXT As String) As String

        Dim i As Integer
        Dim strKensakuJouken As String = ""

        TEXT = Replace(TEXT, vbCrLf, "<br>")

        strKensakuJouken = ""
        For i = 1 To Len(KensakuJouken)
            If Trim(Mid(KensakuJouken, i, 1)) = "" Then
                If strKensakuJouken <> "" Then
                    ' Replace is case-sensitive here, and words are applied in order, each to the
                    ' text already changed by the earlier ones.
                    TEXT = Replace(TEXT, strKensakuJouken, "<B>" & strKensakuJouken & "</B>")
                End If
                strKensakuJouken = ""
            Else
                strKensakuJouken = strKensakuJouken & Mid(KensakuJouken, i, 1)
            End If
        Next
        If strKensakuJouken <> "" Then
            TEXT = Replace(TEXT, strKensakuJouken, "<B>" & strKensakuJouken & "</B>")
        End If

        Return TEXT

    End Function


End Class
