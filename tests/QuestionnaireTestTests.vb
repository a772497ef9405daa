Imports System.Text.RegularExpressions

''' <summary>
''' The web questionnaire and test pages over HTTP, walked as the main frame walks them.
''' </summary>
Public Class QuestionnaireTestTests

    ''' <summary>
    ''' Every test gets the same seed: two questionnaire questions under Q5 page 1, and two test
    ''' questions under Q5 page 2, each with the right answer in seikai and four others in dummy1 to
    ''' dummy4. The three tables are emptied first so only these rows exist.
    ''' </summary>
    Public Sub New()
        Db.Ensure()
        For Each t In {"tbl_shitsumonhyou", "tbl_kaitouhyou", "tbl_question"}
            Db.Exec("DELETE FROM " & t)
        Next
        Db.Exec("INSERT INTO tbl_shitsumonhyou VALUES ('Q5', 1, 1, '感想は？', 'x', '', '', 'x', '', ''), ('Q5', 1, 2, '要望は？', 'x', '', '', 'x', '', '')")
        Db.Exec("INSERT INTO tbl_question (contents_code, seqno, mondai_bangou, mondai_seqno, mondai_title, mondaibun, seikai, dummy1, dummy2, dummy3, dummy4, url, setsumeibun) VALUES " &
                "('Q5', 2, 1, 1, '首都', '日本の首都は？', '東京', '大阪', '京都', '札幌', '福岡', '', '東京です。'), " &
                "('Q5', 2, 2, 1, '山', '一番高い山は？', '富士山', '北岳', '槍ヶ岳', '穂高岳', '立山', '', '富士山です。')")
    End Sub

    ' The address the page's startup script sends the main frame to.
    Private Function MainFrameGoesTo(ByVal html As String) As String
        ' A failed match leaves Groups(1).Value empty, so when the script is absent this returns
        ' an empty string.
        Return Regex.Match(html, "parent\.main\.location\.href='([^']*)'").Groups(1).Value
    End Function

    <Fact>
    Public Sub QuestionnaireStoresEachAnswerAndThanksAtTheEnd()
        Dim b As New Browser
        ' shitsumon_bangou=0 starts before the first question. Each answer post sends the main
        ' frame to a page whose 次へ link carries the next question's address.
        Dim page = "shitsumonhyou.aspx?contents_code=Q5&seqno=1&shitsumon_bangou=0"
        For Each q In {"感想は？", "要望は？"}
            Assert.Contains(q, b.Get(page))
            Dim stored = b.Get(MainFrameGoesTo(b.Post(page, "txtKaitou", "回答" & q, "btnKaitou", "回答")))
            page = Regex.Match(stored, "href='(shitsumonhyou\.aspx[^']*)'>次へ").Groups(1).Value
        Next
        ' After the second answer, the next link leads to the thank-you page, and both answers are
        ' stored under their question numbers.
        Assert.Contains("アンケートにご協力ありがとうございました。", b.Get(page))
        Assert.Equal("1:回答感想は？,2:回答要望は？", Db.Scalar("SELECT string_agg(shitsumon_bangou || ':' || kaitou, ',' ORDER BY shitsumon_bangou) FROM tbl_kaitouhyou WHERE contents_code = 'Q5' AND seqno = 1"))

        ' Requests missing contents_code, or made straight to the store page, send the whole
        ' window back to index.htm.
        Assert.Contains("parent.location.href='index.htm'", b.Get("shitsumonhyou.aspx?seqno=1&shitsumon_bangou=0"))
        Assert.Contains("parent.location.href='index.htm'", b.Get("shitsumonhyoutouroku.aspx?contents_code=Q5&seqno=1"))
    End Sub

    ' Chooses the radio button labelled choice and sends the answer; returns the grading page.
    Private Function Answer(ByVal b As Browser, ByVal page As String, ByVal choice As String) As String
        ' The regex finds the radio button whose label text is the choice. \1 ties the label's for
        ' attribute to the same id, and that id is posted as the kaitou value.
        Dim id = Regex.Match(b.Html, "id=""(RadioButton\d)""[^>]*/><label for=""\1"">" & choice & "<").Groups(1).Value
        Return b.Get(MainFrameGoesTo(b.Post(page, "kaitou", id, "btnKaitou", "回答")))
    End Function

    <Fact>
    Public Sub TestShowsFiveChoicesAndGradesEachAnswer()
        Dim b As New Browser
        Dim page = "test.aspx?contents_code=Q5&seqno=2&mondai_bangou=0"
        b.Get(page)
        Assert.Contains("日本の首都は？", b.Html)
        For Each c In {"東京", "大阪", "京都", "札幌", "福岡"}
            Assert.Matches("<label for=""RadioButton\d"">" & c & "<", b.Html)
        Next
        ' Posting without any choice is graded as wrong, and the correct answer is still shown.
        Assert.Matches("^\s*不正解<br>正解：東京<br>", b.Get(MainFrameGoesTo(b.Post(page, "btnKaitou", "回答"))))
        b.Get(page)
        Dim graded = Answer(b, page, "東京")
        ' A right answer shows 正解, the correct answer, and then the explanation from setsumeibun.
        Assert.Matches("^\s*正解<br>正解：東京<br>東京です。", graded)

        page = Regex.Match(graded, "href='(test\.aspx[^']*)'>次へ").Groups(1).Value
        Assert.Contains("一番高い山は？", b.Get(page))
        graded = Answer(b, page, "北岳")
        Assert.Matches("^\s*不正解<br>正解：富士山<br>", graded)

        ' Past the last question, the next link leads to the end message.
        Assert.Contains("全問終了しました。", b.Get(Regex.Match(graded, "href='(test\.aspx[^']*)'>次へ").Groups(1).Value))
        Assert.Contains("parent.location.href='index.htm'", b.Get("testhantei.aspx?contents_code=Q5&seqno=2"))
    End Sub

End Class
