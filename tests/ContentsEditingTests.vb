Imports pelvatec

''' <summary>
''' Contents editing: the contents search, the page editor and the question and result editors
''' it opens, driven through their controls.
''' </summary>
Public Class ContentsEditingTests

    ''' <summary>
    ''' xUnit builds a fresh instance for every test, so this runs before each one. Db.Ensure
    ''' creates the database only on its first call. The deletes then empty every table the tests
    ''' touch.
    ''' </summary>
    Public Sub New()
        Db.Ensure()
        For Each t In {"tbl_contents_header", "tbl_contents_detail", "tbl_question", "tbl_shitsumonhyou", "tbl_seiseki", "tbl_user"}
            Db.Exec("DELETE FROM " & t)
        Next
        ' Of the three names, only いぬ and いえ contain い, which the search at 40 relies on. X3 is
        ' the only code with an X, which the search at 53 relies on.
        Db.Exec("INSERT INTO tbl_contents_header (contents_code, contents_name) VALUES ('K1', 'あさ'), ('K2', 'いぬ'), ('X3', 'いえ')")
    End Sub

    ' The page editor as the header screen's 内容編集 opens it.
    Private Function Detail(ByVal code As String) As frmContentsEditorDetail
        ' The keys are typed in before Dialogs.Shown shows the form and pumps its events, so
        ' anything the form does on showing already works with this contents code.
        Dim d As New frmContentsEditorDetail
        d.txtContents_code.Text = code
        d.txtContents_name.Text = "名前"
        Return Dialogs.Shown(d)
    End Function

    ' The question and result editors as the page editor's buttons open them.
    Private Function Page(Of T As Form)(ByVal frm As T, ByVal seqno As String) As T
        ' The controls are reached by name through Dialogs.Member, so one helper serves both
        ' editor types. The result is late-bound, so .Text works on either form. The contents code
        ' is always K1; seqno picks the page.
        Dialogs.Member(frm, "txtContents_code").Text = "K1"
        Dialogs.Member(frm, "txtSeqno").Text = seqno
        Return Dialogs.Shown(frm)
    End Function

    Private Function Pages() As String
        ' string_agg joins each page of K1 as seqno:name:kind in seqno order, for example
        ' "1:はじめ:normal,2:問題:test". With no pages the query yields NULL, and & "" turns that into
        ' "".
        Return Db.Scalar("SELECT string_agg(seqno || ':' || contents_name || ':' || syurui, ',' ORDER BY seqno) FROM tbl_contents_detail WHERE contents_code = 'K1'") & ""
    End Function

    <Fact>
    Public Sub ContentsSearchFindsMovesClearsAndPicks()
        Using k = Dialogs.Shown(New frmContentsKensaku)
            ' Only the name box is filled, so the codes K2 and X3 come back, in that order, and K1
            ' (あさ) is left out.
            k.txtKensaku2.Text = "い"
            k.btn検索.PerformClick()
            Assert.Equal({"K2", "X3"}, {k.grdResult(0, 0), k.grdResult(1, 0)})
            k.btnMoveLast.PerformClick()
            Assert.Equal(1, k.grdResult.CurrentRowIndex)
            k.btnMoveFirst.PerformClick()
            Assert.Equal(0, k.grdResult.CurrentRowIndex)
            ' A row-header click picks row 1, and the counter reads row number / row count.
            ClickRowHeader(k.grdResult, k.grdResult.GetCellBounds(1, 0))
            Assert.Equal("2 / 2", k.lblDataCount.Text)
            Assert.Empty(Dialogs.Run(Sub() PressDelete(k.grdResult), DialogResult.Yes))
            ClickCell(k.grdResult, k.grdResult.GetCellBounds(1, 0))
            Assert.Equal({"K2", "X3", "2 / 2"}, {k.grdResult(0, 0), k.grdResult(1, 0), k.lblDataCount.Text})

            k.txtKensaku1.Text = "X"
            k.btn検索.PerformClick()
            Assert.Equal("X3", k.grdResult(0, 0))
            k.btn選択.PerformClick()
            Assert.Equal(DialogResult.OK, k.DialogResult)

            k.btnクリア.PerformClick()
            ' Joining the two boxes gives "" only if both are empty.
            Assert.Equal("", k.txtKensaku1.Text & k.txtKensaku2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PageEditorAddsChangesMovesAndDeletesPages()
        Using d = Detail("K1")
            For Each name In {"はじめ", "問題", "感想"}
                d.btn新規追加.PerformClick()
                d.txtDContents_name.Text = name
                If name = "はじめ" Then d.txtDUrl.Text = "http://localhost/a.htm" Else d.rdoTest.Checked = True
                Assert.Empty(Dialogs.Run(Sub() d.btn登録.PerformClick()))
            Next
            Assert.Equal("1:はじめ:normal,2:問題:test,3:感想:test", Pages())
            Assert.True(Db.IsNow(Db.Scalar("SELECT touroku_nichiji FROM tbl_contents_detail WHERE seqno = 3")))

            ' 感想 is still the record being edited, so registering again with a new kind updates
            ' that page in place rather than adding a fourth.
            d.rdoShitsumonhyou.Checked = True
            Assert.Empty(Dialogs.Run(Sub() d.btn登録.PerformClick()))
            Assert.EndsWith("3:感想:shitsumonhyou", Pages())

            ' Tab 0 is the list. Row 1 is page 2 (問題), and Up, confirmed with Yes, swaps its seqno
            ' with page 1.
            d.TabControl1.SelectedIndex = 0
            d.grdResult.CurrentRowIndex = 1
            Dialogs.Run(Sub() d.btnUp.PerformClick(), DialogResult.Yes)
            Assert.Equal("1:問題:test,2:はじめ:normal,3:感想:shitsumonhyou", Pages())
            Assert.True(Db.IsNow(Db.Scalar("SELECT koushin_nichiji FROM tbl_contents_detail WHERE seqno = 1")))
            ' Down restores the first order. That happens only if the current row followed 問題 to
            ' row 0. Had it stayed on row 1, Down would have moved はじめ below 感想.
            Dialogs.Run(Sub() d.btnDown.PerformClick(), DialogResult.Yes)
            Assert.Equal("1:はじめ:normal,2:問題:test,3:感想:shitsumonhyou", Pages())

            Db.Exec("INSERT INTO tbl_question (contents_code, seqno, mondai_bangou, mondai_seqno) VALUES ('K1', 2, 1, 1)")
            Db.Exec("INSERT INTO tbl_shitsumonhyou VALUES ('K1', 2, 1, '', 'x', '', '', 'x', '', '')")
            d.grdResult.CurrentRowIndex = 1
            Dialogs.Run(Sub() d.btn削除.PerformClick(), DialogResult.No)
            ' Clicking a cell picks row 1. The Delete key then asks exactly one データの削除 question,
            ' and answering No keeps all three pages while the counter still reads "2 / 3".
            ClickCell(d.grdResult, d.grdResult.GetCellBounds(1, 1))
            Assert.StartsWith("データの削除|", Assert.Single(Dialogs.Run(Sub() PressDelete(d.grdResult), DialogResult.No)))
            Assert.Equal("2 / 3", d.lblDataCount.Text)
            Assert.Equal(3L, Db.Scalar("SELECT count(*) FROM tbl_contents_detail"))
            ' Going to a new entry and back to the list keeps the picked page, so 削除 still removes
            ' page 2. Page 3 keeps its seqno rather than being renumbered.
            d.btn新規追加.PerformClick()
            d.TabControl1.SelectedIndex = 0
            Assert.Single(Dialogs.Run(Sub() d.btn削除.PerformClick(), DialogResult.Yes))
            Assert.Equal("1:はじめ:normal,3:感想:shitsumonhyou", Pages())
            Assert.Equal(0L, Db.Scalar("SELECT (SELECT count(*) FROM tbl_question) + (SELECT count(*) FROM tbl_shitsumonhyou)"))
        End Using
    End Sub

    ' Hands the message m to the window procedure of c.
    Private Shared Sub Send(ByVal c As Control, ByVal m As Message)
        ' WndProc is protected on Control, so it is reached by reflection. Invoking it on c still
        ' runs the control's own override, such as DataGrid's.
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {m})
    End Sub

    ' A mouse click at (x, y) in the list as the window system hands it over: the button press,
    ' which focuses the list when it can take focus, then the release.
    Friend Shared Sub Click(ByVal grd As DataGrid, ByVal x As Integer, ByVal y As Integer)
        ' &H201 and &H202 are the Windows left-button down and up messages. The wParam of 1 marks
        ' the left button as held. lParam packs y into the high word and x into the low one; for
        ' example, x = 10 and y = 30 give 30 << 16 Or 10 = 1966090.
        For Each msg In {&H201, &H202}
            Send(grd, Message.Create(grd.Handle, msg, New IntPtr(1), New IntPtr(y << 16 Or x)))
        Next
    End Sub

    ' A click on the row header left of the cell r.
    Friend Shared Sub ClickRowHeader(ByVal grd As DataGrid, ByVal r As Drawing.Rectangle)
        ' Five pixels left of the first cell's edge lands in the row-header column. Two pixels
        ' down keeps the click inside row r.
        Click(grd, r.X - 5, r.Y + 2)
    End Sub

    ' A click into the cell r.
    Private Shared Sub ClickCell(ByVal grd As DataGrid, ByVal r As Drawing.Rectangle)
        Click(grd, r.X + 2, r.Y + 2)
    End Sub

    ' The Delete key as the message loop hands it over to the window's active control, which a click
    ' in the list makes the list or its cell box: first for preprocessing, then, unless that took it,
    ' to the control itself.
    Friend Shared Sub PressDelete(ByVal grd As DataGrid)
        ' After a cell click the active control is the grid's cell box, a child of grd. The
        ' assertion accepts either that box or the grid itself, and fails if focus is anywhere
        ' else.
        Dim c = grd.FindForm().ActiveControl
        Assert.Same(grd, If(c.Parent Is grd, grd, c))
        ' &H100 is the Windows key-down message, and its wParam carries the Delete key code.
        Dim m = Message.Create(c.Handle, &H100, New IntPtr(Keys.Delete), IntPtr.Zero)
        If c.PreProcessControlMessage(m) <> PreProcessControlState.MessageProcessed Then Send(c, m)
    End Sub

    ' On an empty list, clicks into it and on its row-header column, the move buttons, 削除 and 選択
    ' change nothing: no message, no row picked, the counter reads 0 / 0 and the list tab stays.
    Private Sub EmptyListDoesNothing(ByVal f As Form)
        Dim grd As DataGrid = Dialogs.Member(f, "grdResult")
        ' The first click is in the middle of the list. The second, at (5, 30), falls in the
        ' row-header column.
        Click(grd, grd.Width \ 2, grd.Height \ 2)
        Click(grd, 5, 30)
        ' Only the two search screens lack 削除 and a tab control, so those checks apply only to the
        ' editors.
        Dim editor = Not (TypeOf f Is frmContentsKensaku OrElse TypeOf f Is frmUserKensaku)
        For Each b In {"btnMoveLast", "btnMoveNext", "btnMovePrev", "btnMoveFirst", "btn選択"}.Concat(If(editor, {"btn削除"}, {}))
            ' Yes is queued for each button, so any confirmation would be answered and would show
            ' up in the message list.
            Assert.Empty(Dialogs.Run(Sub() Dialogs.Member(f, b).PerformClick(), DialogResult.Yes))
        Next
        Assert.Equal("0 / 0", Dialogs.Member(f, "lblDataCount").Text)
        Assert.Equal(DialogResult.None, f.DialogResult)
        If editor Then Assert.Equal(0, Dialogs.Member(f, "TabControl1").SelectedIndex)
    End Sub

    ' The last row, picked by its row header, by 削除; then by the Delete key the first, picked by
    ' its row header, and the only one, picked by its cell, whose cell box goes with it; each time <
    ' and a click on the first row header follow.
    <Fact>
    Public Sub DeletingTheLastRowLeavesTheListWorking()
        ' Each of the three forms lists three rows named or numbered 1 to 3: the pages of K1, the
        ' questions of page 1, and U1's results for page 1.
        Db.Exec("INSERT INTO tbl_contents_detail (contents_code, seqno, contents_name, syurui) VALUES ('K1', 1, '1', 'test'), ('K1', 2, '2', 'test'), ('K1', 3, '3', 'test')")
        Db.Exec("INSERT INTO tbl_question (contents_code, seqno, mondai_bangou, mondai_seqno) VALUES ('K1', 1, 1, 1), ('K1', 1, 2, 1), ('K1', 1, 3, 1)")
        Db.Exec("INSERT INTO tbl_seiseki (contents_code, seqno, mondai_bangou, user_code) VALUES ('K1', 1, 1, 'U1'), ('K1', 1, 2, 'U1'), ('K1', 1, 3, 'U1')")
        For Each f As Form In {Page(New frmMondaiEditor, "1"), Page(New frmSeiseki2, "1"), Detail("K1")}
            Using f
                ' The box shows which row is loaded: the page name in the page editor, the
                ' question number in the other two.
                Dim box = Dialogs.Member(f, If(TypeOf f Is frmContentsEditorDetail, "txtDContents_name", "txtMondai_bangou"))
                Dim grd As DataGrid = Dialogs.Member(f, "grdResult")
                ' The bounds of row 0 are taken while the list is full, so the click at 179 still
                ' aims where row 0 was after rows are gone.
                Dim first = grd.GetCellBounds(0, 0)
                ' The last row is picked, then 新規追加 and a return to the list, so 削除 must still act
                ' on the row picked before.
                ClickRowHeader(grd, grd.GetCellBounds(2, 0))
                Dialogs.Member(f, "btn新規追加").PerformClick()
                Dialogs.Member(f, "TabControl1").SelectedIndex = 0
                ' Each entry is the expected "counter:box" after a delete. Deleting row 3 of 3
                ' leaves "1 / 2:1". Deleting row 1 by key leaves the row named 2, as "1 / 1:2".
                ' Deleting that last row leaves "0 / 0:".
                For Each shown In {"1 / 2:1", "1 / 1:2", "0 / 0:"}
                    If shown = "1 / 2:1" Then
                        ' Focus moves to the button first, as a real mouse click would, because
                        ' PerformClick alone leaves focus where it was.
                        Dialogs.Member(f, "btn削除").Select()
                        Dialogs.Run(Sub() Dialogs.Member(f, "btn削除").PerformClick(), DialogResult.Yes)
                    Else
                        ' On the last pass, the cell click opens the cell box, so PressDelete goes
                        ' through that box instead of the grid.
                        If shown = "0 / 0:" Then ClickCell(grd, grd.GetCellBounds(0, 2))
                        Assert.Single(Dialogs.Run(Sub() PressDelete(grd), DialogResult.Yes))
                    End If
                    ' After each delete, < and the row-header click must leave the counter and box
                    ' as the delete left them.
                    Dialogs.Member(f, "btnMovePrev").Select()
                    Dialogs.Member(f, "btnMovePrev").PerformClick()
                    Assert.Equal(shown, Dialogs.Member(f, "lblDataCount").Text & ":" & box.Text)
                    ClickRowHeader(grd, first)
                    Assert.Equal(shown, Dialogs.Member(f, "lblDataCount").Text & ":" & box.Text)
                Next
                ' Once the list is empty, no cell box may stay visible on the grid.
                Assert.DoesNotContain(grd.Controls.OfType(Of DataGridTextBox)(), Function(c) c.Visible)
                EmptyListDoesNothing(f)
            End Using
        Next
    End Sub

    ' A page with no questions or results and a contents with no pages; then a question added to
    ' the empty list can be picked.
    <Fact>
    Public Sub EditorsWithAnEmptyListChangeNothing()
        ' Page 2 of K1 has no questions or results, and K2 has no pages, so all three forms open
        ' with an empty list.
        Db.Exec("INSERT INTO tbl_contents_detail (contents_code, seqno, contents_name, syurui) VALUES ('K1', 1, '1', 'test'), ('K1', 2, '2', 'test')")
        Db.Exec("INSERT INTO tbl_question (contents_code, seqno, mondai_bangou, mondai_seqno) VALUES ('K1', 1, 1, 1)")
        Db.Exec("INSERT INTO tbl_seiseki (contents_code, seqno, mondai_bangou, user_code) VALUES ('K1', 1, 1, 'U1')")
        For Each f As Form In {Page(New frmMondaiEditor, "2"), Page(New frmSeiseki2, "2"), Detail("K2")}
            Using f
                EmptyListDoesNothing(f)
            End Using
        Next
        ' 2 pages + 1 question + 1 result = 4. The empty-list clicks must have deleted nothing.
        Assert.Equal(4L, Db.Scalar("SELECT (SELECT count(*) FROM tbl_contents_detail) + (SELECT count(*) FROM tbl_question) + (SELECT count(*) FROM tbl_seiseki)"))

        Using m = Page(New frmMondaiEditor, "2")
            m.btn新規追加.PerformClick()
            FillQuestion(m, "1", "10")
            Assert.Empty(Dialogs.Run(Sub() m.btn登録.PerformClick()))
            m.TabControl1.SelectedIndex = 0
            ' After クリア, the row-header click must load the question that was just added to the
            ' formerly empty list.
            m.btnクリア.PerformClick()
            ClickRowHeader(m.grdResult, m.grdResult.GetCellBounds(0, 0))
            Assert.Equal("1 / 1:1", m.lblDataCount.Text & ":" & m.txtMondai_bangou.Text)
        End Using
    End Sub

    ' Both search screens before a search and after one that finds nothing.
    <Fact>
    Public Sub SearchScreensWithNoResultsPickNothing()
        ' The constructor empties tbl_user, and no seeded contents code contains Z9, so the search
        ' also finds nothing.
        For Each k As Form In {New frmContentsKensaku, New frmUserKensaku}
            Using Dialogs.Shown(k)
                EmptyListDoesNothing(k)
                Dialogs.Member(k, "txtKensaku1").Text = "Z9"
                Dialogs.Member(k, "btn検索").PerformClick()
                EmptyListDoesNothing(k)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub PageEditorChecksNameAndUrlAndPreviews()
        Using d = Detail("K1")
            d.btn新規追加.PerformClick()
            Assert.Equal("ページ名未入力|ページ名を入力して下さい。", Dialogs.Run(Sub() d.btn登録.PerformClick())(0))
            d.txtDContents_name.Text = "頁"
            Assert.Equal("ＵＲＬ未入力|ＵＲＬを入力して下さい。", Dialogs.Run(Sub() d.btn登録.PerformClick())(0))
            d.txtDUrl.Text = "a.htm"
            Assert.Equal("ＵＲＬ形式不正|ＵＲＬの形式が正しくありません。", Dialogs.Run(Sub() d.btn登録.PerformClick())(0))
            Assert.Equal(0L, Db.Scalar("SELECT count(*) FROM tbl_contents_detail"))

            d.txtDUrl.Text = "http://localhost/a.htm"
            ' The preview switches to tab 2 and hands the URL to the browser control, whose Text
            ' then holds it.
            d.btn確認表示.PerformClick()
            Assert.Equal(2, d.TabControl1.SelectedIndex)
            Assert.Equal("http://localhost/a.htm", d.AxWebBrowser1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PageButtonsOpenTheirEditorsWithThePageKeys()
        Db.Exec("INSERT INTO tbl_contents_detail (contents_code, seqno, contents_name, syurui) VALUES ('K1', 1, '試験', 'test'), ('K1', 2, '感想', 'shitsumonhyou')")
        Dim opened As New List(Of String)
        ' Each editor opened modally is recorded as type:code:seqno. It is then closed so that the
        ' button's ShowDialog returns.
        Dim note As Action(Of Form) = Sub(f)
                                          opened.Add(f.GetType().Name & ":" & Dialogs.Member(f, "txtContents_code").Text & ":" & Dialogs.Member(f, "txtSeqno").Text)
                                          f.Close()
                                      End Sub
        Using d = Detail("K1")
            ' With row 0 current, tab 1's buttons open their editors for page 1. Picking row 1 on
            ' the list switches them to page 2.
            d.TabControl1.SelectedIndex = 1
            Dialogs.RunWith(Sub() d.btn問題編集.PerformClick(), note)
            Dialogs.RunWith(Sub() d.btn成績管理.PerformClick(), note)
            d.TabControl1.SelectedIndex = 0
            d.grdResult.CurrentRowIndex = 1
            d.TabControl1.SelectedIndex = 1
            Dialogs.RunWith(Sub() d.btn質問票編集.PerformClick(), note)
            Dialogs.RunWith(Sub() d.btn回答票管理.PerformClick(), note)
        End Using
        Assert.Equal({"frmMondaiEditor:K1:1", "frmSeiseki2:K1:1", "frmShitsumonhyou:K1:2", "frmKaitouhyou2:K1:2"}, opened)
    End Sub

    <Fact>
    Public Sub EditorsReportALostDatabase()
        Db.Exec("INSERT INTO tbl_contents_detail (contents_code, seqno, contents_name, syurui) VALUES ('K1', 1, '一', 'normal'), ('K1', 2, '二', 'normal')")
        Db.Exec("INSERT INTO tbl_seiseki (contents_code, seqno, mondai_bangou, user_code) VALUES ('K1', 1, 1, 'U1')")
        ' Db.Scalar uses the same connection string, so it is restored in Finally. Otherwise the
        ' checks at 283 would fail and every later test would fail with them.
        Dim saved = pelvatec.strConnectionString
        Dim lost = Function(msgs As List(Of String)) msgs.Exists(Function(m) m.StartsWith("エラー発生|エラーが発生しました。"))
        Using d = Detail("K1"), s = Page(New frmSeiseki2, "1")
            ' The forms loaded their lists with the working string. Each action below needs a new
            ' connection, and with port 1 it gets none.
            pelvatec.strConnectionString = "Server=localhost;Port=1;User Id=postgres;Password=password;Database=nayutadb;"
            Try
                d.grdResult.CurrentRowIndex = 1
                Assert.True(lost(Dialogs.Run(Sub() d.btnUp.PerformClick(), DialogResult.Yes)))
                Assert.True(lost(Dialogs.Run(Sub() d.btn削除.PerformClick(), DialogResult.Yes)))
                Assert.True(lost(Dialogs.Run(Sub() s.btn削除.PerformClick(), DialogResult.Yes)))
                ' Opening a fresh result editor already reads the database, so showing it alone
                ' must report the error.
                Assert.True(lost(Dialogs.Run(Sub() Page(New frmSeiseki2, "1").Dispose())))
            Finally
                pelvatec.strConnectionString = saved
            End Try
        End Using
        Assert.Equal("1:一:normal,2:二:normal", Pages())
        Assert.Equal(1L, Db.Scalar("SELECT count(*) FROM tbl_seiseki"))
    End Sub

    ''' <summary>
    ''' Only the question number and points vary between calls, which is how the tests reach each
    ''' check.
    ''' </summary>
    Private Sub FillQuestion(ByVal m As frmMondaiEditor, ByVal bangou As String, ByVal tensu As String)
        m.txtMondai_bangou.Text = bangou
        m.txtMondai_seqno.Text = "1"
        m.txtTensu.Text = tensu
        m.txtMondai_title.Text = "題"
        m.txtMondaibun.Text = "文"
        m.txtSeikai.Text = "正"
        m.txtDummy1.Text = "一" : m.txtDummy2.Text = "二" : m.txtDummy3.Text = "三" : m.txtDummy4.Text = "四"
    End Sub

    <Fact>
    Public Sub QuestionEditorAddsChangesAndDeletesQuestions()
        Using m = Page(New frmMondaiEditor, "1")
            m.btn新規追加.PerformClick()
            FillQuestion(m, "1", "10")
            Assert.Empty(Dialogs.Run(Sub() m.btn登録.PerformClick()))
            ' The points column comes back as Decimal, so 10D is compared.
            Assert.Equal(10D, Db.Scalar("SELECT tensu FROM tbl_question WHERE contents_code = 'K1' AND seqno = 1 AND mondai_bangou = 1"))
            Assert.True(Db.IsNow(Db.Scalar("SELECT touroku_nichiji FROM tbl_question")))

            ' 登録 again on the same question updates its points instead of adding a row.
            m.txtTensu.Text = "20"
            Assert.Empty(Dialogs.Run(Sub() m.btn登録.PerformClick()))
            Assert.Equal(20D, Db.Scalar("SELECT tensu FROM tbl_question WHERE mondai_bangou = 1"))

            m.btn新規追加.PerformClick()
            m.TabControl1.SelectedIndex = 0
            Dialogs.Run(Sub() m.btn削除.PerformClick(), DialogResult.Yes)
            Assert.Equal(0L, Db.Scalar("SELECT count(*) FROM tbl_question"))
        End Using
    End Sub

    <Fact>
    Public Sub QuestionEditorRefusesDuplicatesAndBadNumbersAndPreviewsTheImage()
        Db.Exec("INSERT INTO tbl_question (contents_code, seqno, mondai_bangou, mondai_seqno, mondai_title) VALUES ('K1', 1, 1, 1, '元')")
        Using m = Page(New frmMondaiEditor, "1")
            m.btn新規追加.PerformClick()
            FillQuestion(m, "1", "10")
            ' The existing question 1 is refused as a duplicate, and its title 元 stays as it was.
            Assert.Equal({"ＤＢ登録済|入力されたレコードは既に登録されています。"}, Dialogs.Run(Sub() m.btn登録.PerformClick()))
            Assert.Equal("元", Db.Scalar("SELECT mondai_title FROM tbl_question"))

            FillQuestion(m, "x", "10")
            Assert.Equal("問題番号入力エラー|問題番号は数値で入力して下さい。", Dialogs.Run(Sub() m.btn登録.PerformClick())(0))
            ' Question number 2 is valid, so this time the check reaches the empty points box.
            FillQuestion(m, "2", "")
            Assert.Equal("点数未入力|点数を入力して下さい。", Dialogs.Run(Sub() m.btn登録.PerformClick())(0))
            Assert.Equal(1L, Db.Scalar("SELECT count(*) FROM tbl_question"))

            m.txtUrl.Text = "http://localhost/q.png"
            m.btn確認表示.PerformClick()
            Assert.Equal("http://localhost/q.png", m.AxWebBrowser1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ResultEditorKeepsResultsOfKnownUsers()
        Db.Exec("INSERT INTO tbl_user (user_code, user_name) VALUES ('U1', '一郎'), ('U2', '二郎')")
        Using s = Page(New frmSeiseki2, "1")
            s.btn新規追加.PerformClick()
            s.txtMondai_bangou.Text = "1"
            ' U9 is not in tbl_user, so 登録 is refused before anything is stored.
            s.txtUser_code.Text = "U9"
            s.txtKaisu.Text = "1"
            s.txtTensu.Text = "80"
            Assert.Equal("ＤＢ未登録|入力されたユーザコードはＤＢに登録されていません。", Dialogs.Run(Sub() s.btn登録.PerformClick())(0))

            ' The user search opens modally. The handler runs inside it, picks 二郎's row, and
            ' returns U2 with its name through 選択. The Delete key in between must not remove
            ' anything.
            Dialogs.RunWith(Sub() s.btnUser_kensaku.PerformClick(),
                            Sub(f)
                                Dim k = CType(f, frmUserKensaku)
                                k.txtKensaku2.Text = "二"
                                k.btn検索.PerformClick()
                                ClickRowHeader(k.grdResult, k.grdResult.GetCellBounds(0, 0))
                                PressDelete(k.grdResult)
                                k.btn選択.PerformClick()
                            End Sub)
            Assert.Equal("U2:二郎", s.txtUser_code.Text & ":" & s.txtUser_name.Text)
            Assert.Empty(Dialogs.Run(Sub() s.btn登録.PerformClick()))
            Assert.Equal(80D, Db.Scalar("SELECT tensu FROM tbl_seiseki WHERE user_code = 'U2' AND contents_code = 'K1' AND seqno = 1 AND mondai_bangou = 1"))
            Assert.True(Db.IsNow(Db.Scalar("SELECT touroku_nichiji FROM tbl_seiseki")))

            s.txtTensu.Text = "90"
            Assert.Empty(Dialogs.Run(Sub() s.btn登録.PerformClick()))
            Assert.Equal(90D, Db.Scalar("SELECT tensu FROM tbl_seiseki"))

            s.btn新規追加.PerformClick()
            s.txtMondai_bangou.Text = "2"
            s.txtUser_code.Text = "U1"
            s.txtKaisu.Text = "1"
            ' A points value with a thousands separator ends in the general エラー発生 message. The
            ' form stays in add mode and keeps what was typed, so it can be corrected.
            s.txtTensu.Text = "1,000"
            Assert.StartsWith("エラー発生|", Dialogs.Run(Sub() s.btn登録.PerformClick())(0))
            Assert.True(s.txtMondai_bangou.Enabled)
            Assert.Equal("2:U1:1,000", s.txtMondai_bangou.Text & ":" & s.txtUser_code.Text & ":" & s.txtTensu.Text)

            s.btn新規追加.PerformClick()
            s.TabControl1.SelectedIndex = 0
            Dialogs.Run(Sub() s.btn削除.PerformClick(), DialogResult.Yes)
            Assert.Equal(0L, Db.Scalar("SELECT count(*) FROM tbl_seiseki"))
        End Using
    End Sub

    <Fact>
    Public Sub ResultEditorLooksTheUserNameUpWhenTheCodeBoxIsLeft()
        Db.Exec("INSERT INTO tbl_user (user_code, user_name) VALUES ('U1', '一郎')")
        Using s = Page(New frmSeiseki2, "1")
            s.btn新規追加.PerformClick()
            ' The code is changed while its box has focus. Moving focus away and pumping events
            ' with DoEvents lets the box's leave handling look up the name.
            s.txtUser_code.Focus()
            s.txtUser_code.Text = "U1"
            s.txtKaisu.Focus()
            Application.DoEvents()
            Assert.Equal("一郎", s.txtUser_name.Text)
        End Using
    End Sub

End Class
