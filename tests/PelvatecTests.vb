Imports pelvatec

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The admin program: DBMS settings, the menu and the table screens, driven through their controls.
''' </summary>
Public Class PelvatecTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so Db.Ensure runs before each one. The assembly
    ''' attribute keeps the tests serial because they all share one database and config.xml.
    ''' </summary>
    Public Sub New()
        Db.Ensure()
    End Sub

    <Fact>
    Public Sub DbmsCreatesElevenTablesAndRecreatesThemOnYes()
        ' The public schema must hold exactly 11 tables before recreation. The row put into
        ' tbl_admin next is a marker: finding the table empty afterwards shows it was really
        ' dropped and rebuilt.
        Assert.Equal(11L, Db.Scalar("SELECT count(*) FROM pg_tables WHERE schemaname = 'public'"))
        Db.Exec("INSERT INTO tbl_admin (kanrisya_code) VALUES (@p0)", "A1")

        Using frm = Dialogs.Shown(New frmDBMSConfig)
            ' Answering Yes to the confirmation lets the recreate go ahead. msgs(0) is the
            ' "already created" prompt and msgs(1) the completion notice, each read as caption and
            ' text joined by a bar.
            Dim msgs = Dialogs.Run(Sub() frm.btnCreateDB.PerformClick(), DialogResult.Yes)
            Assert.StartsWith("ＤＢ作成済|", msgs(0))
            Assert.Equal("テーブル作成完了|テーブルを再作成しました。", msgs(1))
        End Using
        Assert.Equal(0L, Db.Scalar("SELECT count(*) FROM tbl_admin"))
        Assert.Equal(11L, Db.Scalar("SELECT count(*) FROM pg_tables WHERE schemaname = 'public'"))
    End Sub

    <Fact>
    Public Sub DbmsChecksFieldsAndConnection()
        Using frm = Dialogs.Shown(New frmDBMSConfig)
            ' With the stored settings the connection test succeeds, and only the first captured
            ' message is checked.
            Assert.Equal("ＤＢ接続成功|データベースとの接続が成功しました。", Dialogs.Run(Sub() frm.btnConnectionTest.PerformClick())(0))

            ' A wrong password must make both the test button and the create button report a
            ' connection failure, so creation also depends on a working connection.
            frm.txtPassWord.Text = "wrong"
            Assert.StartsWith("ＤＢ接続失敗|", Dialogs.Run(Sub() frm.btnConnectionTest.PerformClick())(0))
            Assert.StartsWith("ＤＢ接続失敗|", Dialogs.Run(Sub() frm.btnCreateDB.PerformClick())(0))

            ' The password is still wrong here, yet the message is the missing-port prompt. This
            ' shows field checks run before any connection attempt.
            frm.txtPort.Text = ""
            Assert.Equal("項目未入力|ポート番号を入力して下さい。", Dialogs.Run(Sub() frm.btnCreateDB.PerformClick())(0))
        End Using
    End Sub

    <Fact>
    Public Sub MailPhoneAndPostalChecksTakeTheWholeValue()
        ' Each rejected value is a valid one with extra text before or after it. These checks pass
        ' only if the pattern must match the whole string, not just a part of it.
        Assert.True(mdlPelvatec.IsValidEmail("taro.yamada@example.co.jp"))
        Assert.False(mdlPelvatec.IsValidEmail("taro@example.jp と書く"))
        Assert.True(mdlPelvatec.IsValidTel("03-1234-5678"))
        Assert.False(mdlPelvatec.IsValidTel("03-1234-5678 内線"))
        Assert.True(mdlPelvatec.IsValidYubin("123-4567"))
        Assert.False(mdlPelvatec.IsValidYubin("〒1234567"))
    End Sub

    <Fact>
    Public Sub DbmsSavesConfigAndVacuums()
        ' config.xml is read first and written back in Finally, so the address saved below does
        ' not stay in the file for later tests.
        Dim before = IO.File.ReadAllText("config.xml")
        Try
            Using frm = Dialogs.Shown(New frmDBMSConfig)
                frm.txtDataSource.Text = "127.0.0.1"
                ' Saving writes the text box values to config.xml, and the check looks for the
                ' Server element holding the address just typed.
                Assert.Equal("設定保存完了|設定ファイルに保存しました。", Dialogs.Run(Sub() frm.btnSave.PerformClick())(0))
                Assert.Contains("<Server>127.0.0.1</Server>", IO.File.ReadAllText("config.xml"))

                ' Vacuum asks for confirmation first, so Yes is answered and msgs(1) is the
                ' completion message. count(last_vacuum) is 1 only once the statistics view
                ' records a vacuum time for tbl_admin.
                Dim msgs = Dialogs.Run(Sub() frm.btnVacuum.PerformClick(), DialogResult.Yes)
                Assert.Equal("データ整理完了|データベース内のデータを整理しました。", msgs(1))
                Assert.Equal(1L, Db.Scalar("SELECT count(last_vacuum) FROM pg_stat_user_tables WHERE relname = 'tbl_admin'"))
            End Using
        Finally
            IO.File.WriteAllText("config.xml", before)
        End Try
    End Sub

    <Fact>
    Public Sub MenuEnablesDataButtonsOnlyWhenTheDatabaseAnswers()
        ' With a working connection the contents button is enabled while the tbl_admin button
        ' stays disabled.
        Using menu = Dialogs.Shown(New frmMenu)
            Assert.True(menu.btnContentsEditor.Enabled)
            Assert.False(menu.btnTbl_admin.Enabled)
        End Using
        ' Password is a shared setting, not a property of the form. It is swapped before the
        ' second menu is created and put back in Finally, so a failure cannot leave it wrong for
        ' other tests.
        Dim good = Password
        Password = "wrong"
        Try
            Using menu = Dialogs.Shown(New frmMenu)
                Assert.False(menu.btnContentsEditor.Enabled)
                Assert.False(menu.btnSeisekiKanri.Enabled)
                Assert.True(menu.btnDBMSConfig.Enabled)
            End Using
        Finally
            Password = good
            ' A menu is shown once more with the restored password, so the last menu loaded in
            ' this test loaded with working settings.
            Using menu = Dialogs.Shown(New frmMenu)
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub MenuTestsTheConnectionAgainAfterDbmsSettings()
        ' Pointing Database at a name that does not exist makes the menu's connection check fail.
        ' The database is dropped first so a leftover from an earlier run cannot make it answer.
        Dim good = Database
        Db.Exec("DROP DATABASE IF EXISTS nayutadb_menu")
        Database = "nayutadb_menu"
        Try
            Dim dbms As frmDBMSConfig = Nothing
            Using menu = Dialogs.Shown(New frmMenu)
                Assert.False(menu.btnContentsEditor.Enabled)
                ' RunWith clicks the settings button and hands the opened form to the callback,
                ' which creates the database and closes the screen. The menu must then test the
                ' connection again and enable its data buttons without being reopened.
                Dialogs.RunWith(Sub() menu.btnDBMSConfig.PerformClick(),
                                Sub(f)
                                    dbms = CType(f, frmDBMSConfig)
                                    Dialogs.Run(Sub() dbms.btnCreateDB.PerformClick())
                                    dbms.btnEnd.PerformClick()
                                End Sub)
                ' The screen keeps its message boxes as owned forms; Mono's finalizers fail on them.
                dbms.Dispose()
                Assert.True(menu.btnContentsEditor.Enabled)
                Assert.True(menu.btnSeisekiKanri.Enabled)
            End Using
        Finally
            Database = good
            Using menu = Dialogs.Shown(New frmMenu)
            End Using
            ' PostgreSQL refuses to drop a database that still has open connections, so pooled
            ' connections to nayutadb_menu are cleared before the drop.
            Npgsql.NpgsqlConnection.ClearAllPools()
            Db.Exec("DROP DATABASE IF EXISTS nayutadb_menu")
        End Try
    End Sub

    <Fact>
    Public Sub MenuOpensEveryScreen()
        ' Each entry is the form's type name and caption, so the final assert checks both which
        ' form each button opens and the title it shows, in button order.
        Dim opened As New List(Of String)
        Dim version As String = ""
        Using menu = Dialogs.Shown(New frmMenu)
            For Each b In New Button() {menu.btnDBMSConfig, menu.btnContentsEditor, menu.btnTbl_tantousya, menu.btnTbl_user,
                                        menu.btnTbl_bbs, menu.btnTbl_bbsmail, menu.btnKaitouhyouEditor, menu.btnSeisekiKanri, menu.btnVersionInformation}
                Dialogs.RunWith(Sub() b.PerformClick(),
                                Sub(f)
                                    opened.Add(f.GetType().Name & ":" & f.Text)
                                    ' The version label is read before Close, while the form is
                                    ' still open.
                                    If TypeOf f Is frmVerInfo Then version = CType(f, frmVerInfo).lblVersion.Text
                                    f.Close()
                                End Sub)
            Next
        End Using
        Assert.Equal({"frmDBMSConfig:ＤＢＭＳ設定", "frmContentsEditorHeader:tbl_contents_header 管理", "frmTantousya:tbl_tantousya 管理",
                      "frmUser:tbl_user 管理", "frmBbs:tbl_bbs 管理", "frmBbsmail:tbl_bbsmail 管理",
                      "frmKaitouhyou:tbl_kaitouhyou 管理", "frmSeiseki:tbl_seiseki 管理", "frmVerInfo:バージョン情報"}, opened)
        ' The label must show the program assembly's version with a "Version " prefix.
        Assert.Equal("Version " & GetType(frmMenu).Assembly.GetName().Version.ToString(), version)
    End Sub

    <Fact>
    Public Sub TableScreenAddsChangesAndDeletesRows()
        ' Clearing the table makes T9 the only row, so grid cell (0, 1) below is its name column.
        Db.Exec("DELETE FROM tbl_tantousya")
        Using frm = Dialogs.Shown(New frmTantousya)
            Dim dt = CType(frm.grdResult.DataSource, DataTable)
            ' Rows added to the grid's DataTable are saved by the register/update button. The
            ' values fill the columns in order: code, then name.
            dt.Rows.Add("T9", "担当 九")
            Dialogs.Run(Sub() frm.btn登録更新.PerformClick())
            Assert.Equal("担当 九", Db.Scalar("SELECT tantousya_name FROM tbl_tantousya WHERE tantousya_code = @p0", "T9"))
            ' The registration stamp comes back as text in the form yyyy/MM/dd HH:mm:ss.fff, with
            ' milliseconds, so a pattern checks its shape.
            Assert.Matches("^\d{4}/\d\d/\d\d \d\d:\d\d:\d\d\.\d{3}$", Db.Scalar("SELECT touroku_nichiji FROM tbl_tantousya WHERE tantousya_code = @p0", "T9"))

            frm.grdResult(0, 1) = "担当 十"
            Dialogs.Run(Sub() frm.btn登録更新.PerformClick())
            Assert.Equal("担当 十", Db.Scalar("SELECT tantousya_name FROM tbl_tantousya WHERE tantousya_code = @p0", "T9"))

            ' Answering No must show nothing but the delete prompt and leave the row in place.
            ' Answering Yes then removes it.
            Assert.Empty(Dialogs.Run(Sub() frm.btn削除.PerformClick(), DialogResult.No).Where(Function(m) Not m.StartsWith("削除確認|")))
            Assert.Equal(1L, Db.Scalar("SELECT count(*) FROM tbl_tantousya WHERE tantousya_code = @p0", "T9"))
            Dialogs.Run(Sub() frm.btn削除.PerformClick(), DialogResult.Yes)
            Assert.Equal(0L, Db.Scalar("SELECT count(*) FROM tbl_tantousya WHERE tantousya_code = @p0", "T9"))

            ' Two new rows with the same code make the save fail. The screen reports this as an
            ' error message, which Dialogs.Run returns.
            dt.Rows.Add("T9")
            dt.Rows.Add("T9")
            Assert.StartsWith("エラー発生|", Dialogs.Run(Sub() frm.btn登録更新.PerformClick())(0))
        End Using
    End Sub

    <Fact>
    Public Sub AnswerScreenSavesTwoNewAnswersToOneQuestion()
        ' Both rows share contents_code, seqno and question number, so the save must accept
        ' several answers to one question. Ordering by touroku_nichiji then shows はい was stored
        ' before いいえ.
        Db.Exec("DELETE FROM tbl_kaitouhyou")
        Using frm = Dialogs.Shown(New frmKaitouhyou)
            Dim dt = CType(frm.grdResult.DataSource, DataTable)
            For Each k In {"はい", "いいえ"}
                Dim r = dt.NewRow()
                r("contents_code") = "C1"
                r("seqno") = 1
                r("shitsumon_bangou") = 1
                r("kaitou") = k
                dt.Rows.Add(r)
            Next
            ' An empty result means the save showed no message at all, not even an error.
            Assert.Empty(Dialogs.Run(Sub() frm.btn登録更新.PerformClick()))
        End Using
        Assert.Equal("はい,いいえ", Db.Scalar("SELECT string_agg(kaitou, ',' ORDER BY touroku_nichiji) FROM tbl_kaitouhyou WHERE contents_code = 'C1'"))
    End Sub

    <Fact>
    Public Sub PageScreenShowsItsPageAndStampsNewRows()
        Db.Exec("DELETE FROM tbl_shitsumonhyou")
        Db.Exec("INSERT INTO tbl_shitsumonhyou VALUES ('C1', 1, 1, '一', 'x', '', '', 'x', '', ''), ('C1', 2, 1, '二', 'x', '', '', 'x', '', '')")
        ' The contents code and seqno are set before the form is shown, so its load reads only
        ' page 2 of C1. Of the two seeded rows, only one is expected in the grid.
        Dim frm As New frmShitsumonhyou
        frm.txtContents_code.Text = "C1"
        frm.txtSeqno.Text = "2"
        Using Dialogs.Shown(frm)
            Dim dt = CType(frm.grdResult.DataSource, DataTable)
            Assert.Equal(1, dt.Rows.Count)
            Assert.Equal("二", dt.Rows(0)("shitsumon_naiyou"))
            ' The new row sets only the question number and text. The final query finds it under
            ' C1 and seqno 2, so the save must fill those two columns from the text boxes.
            Dim r = dt.NewRow()
            r("shitsumon_bangou") = 2
            r("shitsumon_naiyou") = "三"
            dt.Rows.Add(r)
            Assert.Empty(Dialogs.Run(Sub() frm.btn登録更新.PerformClick()))
        End Using
        ' koushin_nichiji = touroku_nichiji checks that a new row gets the same value for its
        ' update and registration stamps.
        Assert.Equal(1L, Db.Scalar("SELECT count(*) FROM tbl_shitsumonhyou WHERE contents_code = 'C1' AND seqno = 2 AND shitsumon_bangou = 2 AND koushin_nichiji = touroku_nichiji"))
    End Sub

    <Fact>
    Public Sub HeaderSearchMovesAndEditOpensTheContentsPages()
        Db.Exec("DELETE FROM tbl_contents_header")
        ' H1 and H2 are the only headers, so searching for 数 must select H2, which is the second
        ' grid row at index 1.
        Db.Exec("INSERT INTO tbl_contents_header (contents_code, contents_name, category1) VALUES ('H1', '国語', 'a'), ('H2', '数学', 'b')")
        Db.Exec("DELETE FROM tbl_contents_detail")
        Db.Exec("INSERT INTO tbl_contents_detail (contents_code, seqno, contents_name, syurui) VALUES ('H2', 1, '一', '通常')")
        Dim code As String = ""
        Using frm = Dialogs.Shown(New frmContentsEditorHeader)
            ' The search button opens a search form. The callback types part of a name, searches
            ' and picks the hit, and this must move the header grid's current row.
            Dialogs.RunWith(Sub() frm.btn検索.PerformClick(),
                            Sub(f)
                                Dim k = CType(f, frmContentsKensaku)
                                k.txtKensaku2.Text = "数"
                                k.btn検索.PerformClick()
                                k.btn選択.PerformClick()
                            End Sub)
            Assert.Equal(1, frm.grdResult.CurrentRowIndex)
            ' Edit opens the detail form for the current header. Its code, name and category1 are
            ' joined so all three are checked at once.
            Dialogs.RunWith(Sub() frm.btn内容編集.PerformClick(),
                            Sub(f)
                                Dim d = CType(f, frmContentsEditorDetail)
                                code = d.txtContents_code.Text & d.txtContents_name.Text & d.txtCategory1.Text
                                f.Close()
                            End Sub)
        End Using
        Assert.Equal("H2数学b", code)
    End Sub

End Class
