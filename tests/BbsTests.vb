Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' The web BBS over HTTP: list, search, pages, post, reply with its notification mail, delete and
''' mail subscription.
''' </summary>
Public Class BbsTests

    ''' <summary>
    ''' ReplyQuotesTheThreadAndMailsEachSubscriber reads the sent messages from this folder. It must
    ''' therefore be the folder the mail server was given as its first argument.
    ''' </summary>
    Private Const MailFolder As String = "/tmp/sollera/mail"

    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so every test starts with empty tbl_bbs and
    ''' tbl_bbsmail and exactly one contents header, B1. Deleting B1 before inserting it lets the
    ''' insert run again on each test.
    ''' </summary>
    Public Sub New()
        Db.Ensure()
        Db.Exec("DELETE FROM tbl_bbs")
        Db.Exec("DELETE FROM tbl_bbsmail")
        Db.Exec("DELETE FROM tbl_contents_header WHERE contents_code = 'B1'")
        Db.Exec("INSERT INTO tbl_contents_header (contents_code, contents_name) VALUES ('B1', '歴史')")
    End Sub

    ''' <summary>
    ''' Inserts a thread head (henshin_no 0) under B1 with the password 'pass'. The body is '本文'
    ''' followed by the title, so Thread(1, "縄文") stores '本文縄文', the text the reply test expects to
    ''' see quoted.
    ''' </summary>
    Private Sub Thread(ByVal no As Integer, ByVal title As String)
        Db.Exec("INSERT INTO tbl_bbs (contents_code, hatsugen_no, henshin_no, title, naiyou, user_name, password, touroku_nichiji) VALUES ('B1', @p0, 0, @p1, '本文' || @p1, '名無し', 'pass', '2026/01/01 10:00:00.000')", CDec(no), title)
    End Sub

    ''' <summary>
    ''' The GET comes first so that Browser.Post has the page's hidden fields to send back. The
    ''' password and the address are fixed. Only their confirmation copies vary, so any other
    ''' password2 or mail2 makes a mismatch.
    ''' </summary>
    Private Function Post(ByVal b As Browser, ByVal title As String, ByVal password2 As String, ByVal mail2 As String) As String
        b.Get("bbstoukou.aspx?contents_code=B1")
        Return b.Post("bbstoukou.aspx?contents_code=B1", "txtUser_name", "太郎", "txtTitle", title, "txtNaiyou", "縄文時代について",
                      "txtPassword", "pass", "txtPassword_kakunin", password2, "txtMail", "taro@example.jp", "txtMail_kakunin", mail2, "btnToukou", "投稿")
    End Function

    ''' <summary>
    ''' Each of the three bad posts is refused, and the count stays 0. The one valid post then
    ''' becomes thread 1, reply 0, and its address is subscribed to that thread. The stamp must have
    ''' the form yyyy/MM/dd HH:mm:ss.fff.
    ''' </summary>
    <Fact>
    Public Sub PostStoresTheThreadAndItsMailAndRefusesBadInput()
        Dim b As New Browser
        Assert.Contains("タイトルを入力して下さい。", Post(b, "", "pass", "taro@example.jp"))
        Assert.Contains("パスワードと確認用パスワードが一致しません。", Post(b, "縄文", "pasx", "taro@example.jp"))
        Assert.Contains("メールアドレスと確認用メールアドレスが一致しません。", Post(b, "縄文", "pass", "jiro@example.jp"))
        Assert.Equal(0L, Db.Scalar("SELECT count(*) FROM tbl_bbs"))

        Assert.Contains("上記内容で、正常に登録されました。", Post(b, "縄文", "pass", "taro@example.jp"))
        Assert.Equal("1:0:縄文:太郎", Db.Scalar("SELECT hatsugen_no || ':' || henshin_no || ':' || title || ':' || user_name FROM tbl_bbs"))
        Assert.Equal("taro@example.jp", Db.Scalar("SELECT mail FROM tbl_bbsmail WHERE contents_code = 'B1' AND hatsugen_no = 1"))
        Assert.Matches("^\d{4}/\d\d/\d\d \d\d:\d\d:\d\d\.\d{3}$", Db.Scalar("SELECT touroku_nichiji FROM tbl_bbs"))
    End Sub

    ''' <summary>
    ''' With 12 threads, the first page shows 10 thread headings, threads 12 to 3. The extra reply
    ''' to thread 12 appears in the text but adds no heading. The next page holds threads 2 and 1.
    ''' </summary>
    <Fact>
    Public Sub ListShowsTheNewestThreadsSearchesAndPages()
        For i = 1 To 12
            Thread(i, If(i = 3, "弥生の話", "話" & i))
        Next
        Db.Exec("INSERT INTO tbl_bbs (contents_code, hatsugen_no, henshin_no, title, naiyou, user_name, touroku_nichiji) VALUES ('B1', 12, 1, '', '返事です', '花子', '2026/01/02 10:00:00.000')")
        Dim b As New Browser
        b.Get("bbs.aspx?contents_code=B1")
        Assert.Contains("返事です", b.Html)
        Using c As New Net.Http.HttpClient
            Assert.Equal("utf-8", c.GetAsync("http://127.0.0.1:8080/bbs.aspx?contents_code=B1").Result.Content.Headers.ContentType.CharSet)
        End Using
        Assert.Equal(10, Regex.Matches(b.Html, "発言番号：").Count)
        Assert.DoesNotContain("<b>話2</b>", b.Html)
        ' The link's href is HTML-encoded (&amp; between query parameters), so it is decoded
        ' before it is fetched.
        Dim nextPage = WebUtility.HtmlDecode(Regex.Match(b.Html, "id=""hlinkNext"" href=""([^""]*)""").Groups(1).Value)
        b.Get(nextPage)
        Assert.Equal(2, Regex.Matches(b.Html, "発言番号：").Count)
        Assert.Contains("<b>話2</b>", b.Html)
        Assert.Matches("id=""hlinkPrev"" href=""bbs.aspx", b.Html)

        b.Get("bbs.aspx?contents_code=B1")
        b.Post("bbs.aspx?contents_code=B1", "txtKensakuJouken", "弥生", "btnKensaku", "検索")
        Assert.Equal(1, Regex.Matches(b.Html, "発言番号：").Count)
        ' The search term is shown in bold in the hits.
        Assert.Contains("<B>弥生</B>", b.Html)

        ' Without contents_code the page only sends the parent frame back to index.htm.
        Assert.Contains("parent.location.href='index.htm'", b.Get("bbs.aspx"))
    End Sub

    ''' <summary>
    ''' "話" matches 話1 to 話12 but not the two 雑談 threads. That gives 10 hits, then 2. Going back
    ''' with the Prev link must keep the search condition and show the same first 10.
    ''' </summary>
    <Fact>
    Public Sub SearchPagesBackToItsFirstPage()
        For i = 1 To 14
            Thread(i, If(i > 12, "雑談", "話" & i))
        Next
        Dim b As New Browser
        Dim threads = Function() String.Join(",", Regex.Matches(b.Html, "発言番号：(\d+)").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
        b.Get("bbs.aspx?contents_code=B1")
        b.Post("bbs.aspx?contents_code=B1", "txtKensakuJouken", "話", "btnKensaku", "検索")
        Dim first = threads()
        Assert.Equal("12,11,10,9,8,7,6,5,4,3", first)
        b.Get(WebUtility.HtmlDecode(Regex.Match(b.Html, "id=""hlinkNext"" href=""([^""]*)""").Groups(1).Value))
        Assert.Equal("2,1", threads())
        b.Get(WebUtility.HtmlDecode(Regex.Match(b.Html, "id=""hlinkPrev"" href=""([^""]*)""").Groups(1).Value))
        Assert.Equal(first, threads())
    End Sub

    <Fact>
    Public Sub ReplyQuotesTheThreadAndMailsEachSubscriber()
        Thread(1, "縄文")
        ' Two subscribers to thread 1, one without a user code, should each get one notification.
        Db.Exec("INSERT INTO tbl_bbsmail (contents_code, hatsugen_no, mail, user_code, user_name, password) VALUES ('B1', 1, 'taro@example.jp', '', '', 'p'), ('B1', 1, 'jiro@example.jp', 'J1', '次郎', 'p')")
        Directory.CreateDirectory(MailFolder)
        ' The folder is emptied so that only the messages of this reply are counted.
        For Each f In Directory.GetFiles(MailFolder)
            File.Delete(f)
        Next
        Dim b As New Browser
        Dim page = "bbshenshin.aspx?contents_code=B1&hatsugen_no=1&henshin_no=0"
        ' The reply form quotes the thread body with a leading ">", which shows HTML-encoded.
        Assert.Contains("&gt;本文縄文", b.Get(page))
        Assert.Contains("上記内容で、正常に登録されました。", b.Post(page, "txtUser_name", "花子", "txtNaiyou", "返信です", "txtPassword", "pass", "txtPassword_kakunin", "pass", "btnHenshinToukou", "返信"))
        Assert.Equal("1:返信です", Db.Scalar("SELECT henshin_no || ':' || naiyou FROM tbl_bbs WHERE henshin_no <> 0"))

        ' The page sends the mail from a thread of its own.
        For i = 1 To 100
            If Directory.GetFiles(MailFolder).Length >= 2 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' The extra wait lets any further message arrive, so the count of exactly 2 also rules out
        ' duplicates.
        Threading.Thread.Sleep(200)
        Dim mails = Directory.GetFiles(MailFolder).Select(Function(f) File.ReadAllText(f)).ToList()
        Assert.Equal(2, mails.Count)
        ' The recipients keep their angle brackets because the server stores everything after the
        ' colon of "RCPT TO:<…>".
        Assert.Single(mails, Function(m) m.Contains("X-Rcpt-To: <taro@example.jp>"))
        Assert.Single(mails, Function(m) m.Contains("X-Rcpt-To: <jiro@example.jp>"))
    End Sub

    <Fact>
    Public Sub DeleteNeedsThePostsPassword()
        Thread(1, "縄文")
        Thread(2, "弥生")
        ' A post with no password cannot be deleted even with 'pass'. The row is removed
        ' afterwards so the next checks see only thread 1.
        Db.Exec("UPDATE tbl_bbs SET password = NULL WHERE hatsugen_no = 2")
        Dim b As New Browser
        b.Get("bbsdel.aspx?contents_code=B1&hatsugen_no=2&henshin_no=0")
        Assert.Contains("パスワードが違います。", b.Post("bbsdel.aspx?contents_code=B1&hatsugen_no=2&henshin_no=0", "txtPassword", "pass", "btnSakujo", "削除"))
        Db.Exec("DELETE FROM tbl_bbs WHERE hatsugen_no = 2")
        Dim page = "bbsdel.aspx?contents_code=B1&hatsugen_no=1&henshin_no=0"
        ' The page is fetched again before each post so the post sends that page's current hidden
        ' fields.
        b.Get(page)
        Assert.Contains("パスワードが違います。", b.Post(page, "txtPassword", "nopass", "btnSakujo", "削除"))
        Assert.Equal(1L, Db.Scalar("SELECT count(*) FROM tbl_bbs"))
        b.Get(page)
        Assert.Contains("上記内容を、削除しました。", b.Post(page, "txtPassword", "pass", "btnSakujo", "削除"))
        Assert.Equal(0L, Db.Scalar("SELECT count(*) FROM tbl_bbs"))
    End Sub

    <Fact>
    Public Sub PagesKeepAContentsCodeWithAnAmpersand()
        Db.Exec("DELETE FROM tbl_contents_header WHERE contents_code = 'R&D'")
        Db.Exec("INSERT INTO tbl_contents_header (contents_code, contents_name) VALUES ('R&D', '研究')")
        Dim b As New Browser
        ' The code "R&D" must travel as R%26D. If a page wrote a bare &, the back link would split
        ' the query at "D".
        Dim back = "<a href='bbs.aspx?contents_code=R%26D'>戻る</a>"
        b.Get("bbstoukou.aspx?contents_code=R%26D")
        Assert.Contains(back, b.Post("bbstoukou.aspx?contents_code=R%26D", "txtTitle", "縄文", "txtNaiyou", "本文", "txtPassword", "pass", "txtPassword_kakunin", "pass", "btnToukou", "投稿"))
        Dim page = "bbshenshin.aspx?contents_code=R%26D&hatsugen_no=1&henshin_no=0"
        b.Get(page)
        Assert.Contains(back, b.Post(page, "txtNaiyou", "返信です", "txtPassword", "pass", "txtPassword_kakunin", "pass", "btnHenshinToukou", "返信"))
        ' Both the thread and its reply must be stored under the decoded code R&D. Neither post
        ' gives a user name.
        Assert.Equal("R&D:1:0,R&D:1:1", Db.Scalar("SELECT string_agg(contents_code || ':' || hatsugen_no || ':' || henshin_no, ',' ORDER BY henshin_no) FROM tbl_bbs"))

        page = "bbsmail.aspx?contents_code=R%26D&hatsugen_no=1"
        b.Get(page)
        Assert.Contains(back, b.Post(page, "txtMail", "saburo@example.jp", "txtMail_kakunin", "saburo@example.jp", "txtPassword", "mp", "txtPassword_kakunin", "mp", "btnToukou", "x"))
        Assert.Equal("R&D", Db.Scalar("SELECT contents_code FROM tbl_bbsmail"))

        page = "bbsdel.aspx?contents_code=R%26D&hatsugen_no=1&henshin_no=0"
        b.Get(page)
        ' Deleting the thread head leaves its reply row, so one row remains.
        Assert.Contains(back, b.Post(page, "txtPassword", "pass", "btnSakujo", "削除"))
        Assert.Equal(1L, Db.Scalar("SELECT count(*) FROM tbl_bbs"))
    End Sub

    <Fact>
    Public Sub MailSubscriptionIsAddedAndCancelledWithItsPassword()
        Thread(1, "縄文")
        Dim b As New Browser
        Dim page = "bbsmail.aspx?contents_code=B1&hatsugen_no=1"
        ' The same address and password go into each field and its confirmation. Only the pressed
        ' button differs: btnToukou subscribes and btnKaijo cancels.
        Dim send = Function(button As String, password As String) b.Post(page, "txtMail", "saburo@example.jp", "txtMail_kakunin", "saburo@example.jp",
                                                                          "txtPassword", password, "txtPassword_kakunin", password, button, "x")
        b.Get(page)
        Assert.Contains("上記内容で、正常に登録されました。", send("btnToukou", "mailpass"))
        ' The password is stored exactly as entered.
        Assert.Equal("mailpass", Db.Scalar("SELECT password FROM tbl_bbsmail WHERE mail = 'saburo@example.jp'"))

        b.Get(page)
        ' A cancel with the wrong password is refused and leaves the subscription in place.
        Assert.Contains("パスワードが違います。", send("btnKaijo", "other"))
        Assert.Equal(1L, Db.Scalar("SELECT count(*) FROM tbl_bbsmail"))
        b.Get(page)
        Assert.Contains("上記内容で、正常に解除されました。", send("btnKaijo", "mailpass"))
        Assert.Equal(0L, Db.Scalar("SELECT count(*) FROM tbl_bbsmail"))
    End Sub

End Class
