''' <summary>
''' The web site over HTTP: contents list, contents frames and user registration.
''' </summary>
Public Class SolleraTests

    Public Sub New()
        Db.Ensure()
    End Sub

    Private Sub MakeContents()
        ' The constructor does not clear these tables, so the T5 and C5 rows are deleted before
        ' being inserted. This lets the tests rerun against the same database without duplicate
        ' rows.
        Db.Exec("DELETE FROM tbl_tantousya WHERE tantousya_code = 'T5'")
        Db.Exec("DELETE FROM tbl_contents_header WHERE contents_code = 'C5'")
        Db.Exec("DELETE FROM tbl_contents_detail WHERE contents_code = 'C5'")
        Db.Exec("INSERT INTO tbl_tantousya (tantousya_code, tantousya_name) VALUES ('T5', '担当 五')")
        Db.Exec("INSERT INTO tbl_contents_header (contents_code, contents_name, tantousya_code, naiyo) VALUES ('C5', '理科', 'T5', '植物')")
        ' C5 gets three pages: a normal page with its own url, a test page and a questionnaire
        ' page. The menu check below expects a link built from each row's syurui and seqno.
        Db.Exec("INSERT INTO tbl_contents_detail (contents_code, seqno, contents_name, url, syurui) VALUES " &
                "('C5', 1, '概要', 'p1.htm', 'normal'), ('C5', 2, '確認', '', 'test'), ('C5', 3, '感想', '', 'shitsumonhyou')")
    End Sub

    <Fact>
    Public Sub IndexListsTheContentsWithTheirPerson()
        MakeContents()
        Dim b As New Browser
        Assert.Contains("contentsichiran.aspx", b.Get("index.htm"))
        Assert.Contains("usertouroku.aspx", b.Html)
        Assert.Contains("tourokunaiyouhenkou.aspx", b.Html)
        b.Get("contentsichiran.aspx")
        ' The list links to contentstemp.aspx with the contents code, the person code and the url
        ' of page 1, and shows the person's name from tbl_tantousya.
        Assert.Contains("<a href='contentstemp.aspx?contents_code=C5&tantousya_code=T5&url=p1.htm'>理科</a>", b.Html)
        Assert.Contains("担当 五", b.Html)
    End Sub

    <Fact>
    Public Sub PickedContentsShowsHeaderMenuAndFirstPageUntilLogout()
        MakeContents()
        Dim b As New Browser
        ' contentstemp sends the whole window to index2.htm. The header and menu fetched later by
        ' the same Browser still show C5 and T5, so the pick must be kept between requests.
        Assert.Contains("parent.location.href='index2.htm'", b.Get("contentstemp.aspx?contents_code=C5&tantousya_code=T5&url=p1.htm"))
        Assert.Contains("contentsheader.aspx", b.Get("index2.htm"))

        b.Get("contentsheader.aspx")
        Assert.Matches("lblContents_code"">C5<.*lblContents_name"">理科<", b.Html)
        Assert.Matches("lblTantousya_code"">T5<.*lblTantousya_name"">担当 五<", b.Html)
        ' No user has logged in, so the header shows GUEST.
        Assert.Contains("lblUser_code"">GUEST<", b.Html)
        Assert.Contains("href=""bbs.aspx?contents_code=C5""", b.Html)
        Assert.Contains("parent.main.location.href='p1.htm'", b.Html)

        b.Get("contentsmenu.aspx")
        Assert.Contains("href=""p1.htm"" target=""main"">概要", b.Html)
        ' The test link carries seqno 2 with mondai_bangou=0, and the questionnaire link carries
        ' seqno 3 with shitsumon_bangou=0. These are the same start addresses the questionnaire
        ' tests use, with & encoded as &amp; inside the attribute.
        Assert.Contains("href=""test.aspx?contents_code=C5&amp;seqno=2&amp;mondai_bangou=0"" target=""main"">確認", b.Html)
        Assert.Contains("href=""shitsumonhyou.aspx?contents_code=C5&amp;seqno=3&amp;shitsumon_bangou=0"" target=""main"">感想", b.Html)

        b.Get("contentsheader.aspx")
        ' Posting __EVENTTARGET as lbLogout fires the logout link as an ASP.NET postback. After
        ' logout the header comes back with an empty contents code.
        Assert.Contains("parent.location.href='index.htm'", b.Post("contentsheader.aspx", "__EVENTTARGET", "lbLogout"))
        Assert.Contains("lblContents_code""></span>", b.Get("contentsheader.aspx"))
    End Sub

    ''' <summary>
    ''' The page is fetched before posting, as a browser would load the form first. Every field is
    ''' filled, and each refusal test varies one argument: the code, the password, its confirmation,
    ''' the confirmation mail, or the old password used by the change page.
    ''' </summary>
    Private Function Register(ByVal b As Browser, ByVal page As String, ByVal code As String, ByVal password As String, ByVal password2 As String, ByVal mail2 As String, Optional ByVal before As String = "") As String
        b.Get(page)
        Return b.Post(page, "txtUser_code", code, "txtUser_name", "山田 花子", "txtYomigana", "やまだ はなこ", "txtPassword_henkoumae", before,
                      "txtPassword", password, "txtPassword_kakunin", password2, "txtMail1", "hanako@example.jp", "txtMail1_kakunin", mail2, "btnTouroku", "登録")
    End Function

    <Fact>
    Public Sub UserRegistrationStoresTheUserAndRefusesBadInput()
        Db.Exec("DELETE FROM tbl_user WHERE user_code = 'U5'")
        Dim b As New Browser
        Assert.Contains("上記内容で、正常に登録されました。", Register(b, "usertouroku.aspx", "U5", "abcd", "abcd", "hanako@example.jp"))
        Assert.Equal("山田 花子", Db.Scalar("SELECT user_name FROM tbl_user WHERE user_code = 'U5'"))
        ' The stored registration stamp has the same text shape as on the admin table screen.
        Assert.Matches("^\d{4}/\d\d/\d\d \d\d:\d\d:\d\d\.\d{3}$", Db.Scalar("SELECT touroku_nichiji FROM tbl_user WHERE user_code = 'U5'"))

        ' These cases are refused in turn: a duplicate code, a password under four characters, a
        ' mismatched password confirmation and a mismatched mail confirmation. U6 must never be
        ' stored.
        Assert.Contains("入力されたユーザコードは既に登録されています。", Register(b, "usertouroku.aspx", "U5", "abcd", "abcd", "hanako@example.jp"))
        Assert.Contains("パスワードは４文字以上で入力して下さい。", Register(b, "usertouroku.aspx", "U6", "abc", "abc", "hanako@example.jp"))
        Assert.Contains("パスワードと確認用パスワードが一致しません。", Register(b, "usertouroku.aspx", "U6", "abcd", "abce", "hanako@example.jp"))
        Assert.Contains("メールアドレスと確認用メールアドレスが一致しません。", Register(b, "usertouroku.aspx", "U6", "abcd", "abcd", "other@example.jp"))
        Assert.Equal(0L, Db.Scalar("SELECT count(*) FROM tbl_user WHERE user_code = 'U6'"))
    End Sub

    <Fact>
    Public Sub RegistrationChangeNeedsAKnownUserAndItsPassword()
        Db.Exec("DELETE FROM tbl_user WHERE user_code IN ('U7', 'U8')")
        Db.Exec("INSERT INTO tbl_user (user_code, user_name, password) VALUES ('U7', '旧名', 'pass')")
        Dim b As New Browser
        Dim page = "tourokunaiyouhenkou.aspx"
        ' An unknown user and a wrong old password are both refused, and the stored name stays
        ' unchanged.
        Assert.Contains("入力されたユーザコードは登録されていません", Register(b, page, "U8", "newpass", "newpass", "hanako@example.jp", "pass"))
        Assert.Contains("変更前パスワードが違います。", Register(b, page, "U7", "newpass", "newpass", "hanako@example.jp", "nopass"))
        Assert.Equal("旧名", Db.Scalar("SELECT user_name FROM tbl_user WHERE user_code = 'U7'"))

        Assert.Contains("上記内容で、正常に登録されました。", Register(b, page, "U7", "newpass", "newpass", "hanako@example.jp", "pass"))
        ' A correct old password lets the change store the new name and new password together.
        Assert.Equal("山田 花子|newpass", Db.Scalar("SELECT user_name || '|' || password FROM tbl_user WHERE user_code = 'U7'"))
    End Sub

End Class
