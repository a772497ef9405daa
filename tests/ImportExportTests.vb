Imports System.IO
Imports pelvatec

''' <summary>
''' エクスポート and インポート of the page, question and result editors, the file dialogs answered
''' with a path.
''' </summary>
Public Class ImportExportTests

    ''' <summary>
    ''' Every test's constructor deletes and recreates this folder, so no file from an earlier test
    ''' remains.
    ''' </summary>
    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "pelvatec-files")

    Public Sub New()
        Db.Ensure()
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Directory.CreateDirectory(Folder)
        For Each t In {"tbl_contents_detail", "tbl_question", "tbl_seiseki"}
            Db.Exec("DELETE FROM " & t)
        Next
        ' Page 1's description holds a double quote, so CSV quoting is exercised. The 5.5 points
        ' on question 2 checks that a fractional value survives the round trip.
        Db.Exec("INSERT INTO tbl_contents_detail VALUES ('E1', 1, '一', '説""明', 'http://localhost/1.htm', 'normal', '著', 'a', '', '', 'a', '', ''), ('E1', 2, '二', '', '', 'test', '著', 'b', '', '', 'b', '', '')")
        Db.Exec("INSERT INTO tbl_question VALUES ('E1', 2, 1, 1, '題', '文', 10, '正', 'a', 'b', 'c', 'd', '', '説明', 'x', '', '', 'x', '', ''), ('E1', 2, 2, 1, '題二', '文二', 5.5, '正', 'a', 'b', 'c', 'd', '', '', 'y', '', '', 'y', '', '')")
        Db.Exec("INSERT INTO tbl_seiseki VALUES ('E1', 2, 1, 'U1', 1, 80, 'x', '', '', 'x', '', ''), ('E1', 2, 1, 'U2', 2, 60, 'y', '', '', 'y', '', '')")
    End Sub

    ' The screen of the table with the rows of contents E1 (page 2 for questions and results).
    Private Function Screen(ByVal table As String) As Form
        Dim f As Form
        Select Case table
            Case "tbl_contents_detail" : f = New frmContentsEditorDetail
            Case "tbl_question" : f = New frmMondaiEditor
            Case Else : f = New frmSeiseki2
        End Select
        ' Every screen opens on contents E1, page 2. The page editor lists both pages of E1, while
        ' the other two list page 2's rows.
        Dialogs.Member(f, "txtContents_code").Text = "E1"
        Dialogs.Member(f, "txtSeqno").Text = "2"
        Return Dialogs.Shown(f)
    End Function

    Private Function Click(ByVal f As Form, ByVal button As String, ByVal file As String, ByVal ParamArray answers() As DialogResult) As List(Of String)
        Dim b As Button = Dialogs.Member(f, button)
        ' Any file dialog gets the path typed in. Message boxes get the given answers in turn.
        Return Dialogs.RunWith(Sub() b.PerformClick(), Sub(d) Dialogs.ChooseFile(d, file), answers)
    End Function

    Private Function Rows(ByVal table As String) As String
        ' Each row is cast to its text form and the texts are sorted and joined with |. Comparing
        ' two results therefore checks every column of every row, whatever the order. An empty
        ' table gives "".
        Return Db.Scalar("SELECT string_agg(t::text, '|' ORDER BY t::text) FROM " & table & " t") & ""
    End Function

    <Theory>
    <InlineData("tbl_contents_detail", "csv")>
    <InlineData("tbl_contents_detail", "xml")>
    <InlineData("tbl_contents_detail", "xls")>
    <InlineData("tbl_question", "txt")>
    <InlineData("tbl_question", "xml")>
    <InlineData("tbl_question", "xls")>
    <InlineData("tbl_seiseki", "csv")>
    <InlineData("tbl_seiseki", "xml")>
    <InlineData("tbl_seiseki", "xls")>
    Public Sub ExportedRowsImportBackOnceTheyAreGone(ByVal table As String, ByVal extension As String)
        Dim before = Rows(table)
        Dim file = Path.Combine(Folder, table & "." & extension)
        Using f = Screen(table)
            Assert.Empty(Click(f, "btnOutput", file))
            Assert.True(IO.File.Exists(file))
            Db.Exec("DELETE FROM " & table)
            ' The import must succeed with exactly one message and bring back every column of
            ' every row unchanged.
            Assert.Equal({"インポート完了|ＤＢにインポートしました。"}, Click(f, "btnImport", file))
        End Using
        Assert.Equal(before, Rows(table))
    End Sub

    ' The first row deleted by the Delete key after a click on its row header.
    <Theory>
    <InlineData("tbl_contents_detail")>
    <InlineData("tbl_question")>
    <InlineData("tbl_seiseki")>
    Public Sub ExportRightAfterADeleteHoldsTheRemainingRows(ByVal table As String)
        Using f = Screen(table)
            Dim grd As DataGrid = Dialogs.Member(f, "grdResult")
            ContentsEditingTests.ClickRowHeader(grd, grd.GetCellBounds(0, 0))
            ' After the first row is deleted, both exports must hold only the remaining rows, and
            ' each import must restore exactly those rows.
            Dialogs.Run(Sub() ContentsEditingTests.PressDelete(grd), DialogResult.Yes)
            Dim remaining = Rows(table)
            For Each kind In {"csv", "xls"}
                Assert.Empty(Click(f, "btnOutput", Path.Combine(Folder, table & "." & kind)))
            Next
            For Each kind In {"csv", "xls"}
                Db.Exec("DELETE FROM " & table)
                Click(f, "btnImport", Path.Combine(Folder, table & "." & kind))
                Assert.Equal(remaining, Rows(table))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ImportRefusesRowsThatExistAndFilesWithoutAColumn()
        Dim file = Path.Combine(Folder, "tbl_question.csv")
        Dim before = Rows("tbl_question")
        Using f = Screen("tbl_question")
            Click(f, "btnOutput", file)
            Db.Exec("DELETE FROM tbl_question WHERE mondai_bangou = 1")
            Assert.Equal("ＤＢ登録済|2番目のデータは、すでに登録されています。" & vbCrLf & vbCrLf & "インポート処理を中止します。", Click(f, "btnImport", file)(0))
            Assert.Equal(1L, Db.Scalar("SELECT count(*) FROM tbl_question"))

            ' Cutting each line up to its first comma drops the first column, contents_code. The
            ' file is read and written in code page 932, the encoding it was exported in.
            IO.File.WriteAllLines(file, IO.File.ReadAllLines(file, Text.Encoding.GetEncoding(932)).Select(Function(l) l.Substring(l.IndexOf(","c) + 1)), Text.Encoding.GetEncoding(932))
            Assert.StartsWith("ファイル読み込みエラー|項目 contents_code がありません。", Click(f, "btnImport", file)(0))

            file = Path.Combine(Folder, "broken.xml")
            ' The XML is cut off after its opening tags, so it cannot be parsed.
            IO.File.WriteAllText(file, "<NewDataSet><tbl_question>")
            Assert.StartsWith("ファイル読み込みエラー|ファイルを読み込めません。", Click(f, "btnImport", file)(0))
        End Using
    End Sub

    <Fact>
    Public Sub ImportOfCsvOnlyOrTextOnlyTakesThatFile()
        Dim before = Rows("tbl_seiseki")
        For Each kind In {"csv", "txt"}
            Using f = Screen("tbl_seiseki")
                Dim ds As dsNayutadb = Dialogs.Member(f, "dsnayutadb1")
                Dim file = Path.Combine(Folder, "tbl_seiseki." & kind)
                Click(f, "btnOutput", file)
                Db.Exec("DELETE FROM tbl_seiseki")
                ' ImportFile is called directly with the key columns and the file kind, so each
                ' kind must load the file exported in that format.
                Assert.Equal({"インポート完了|ＤＢにインポートしました。"}, Dialogs.RunWith(
                    Sub() Call New ClassImportFile().ImportFile(f, ds.tbl_seiseki, "tbl_seiseki", Dialogs.Member(f, "StatusBar1"), "contents_code", "seqno", "mondai_bangou", "user_code", "", kind),
                    Sub(d) Dialogs.ChooseFile(d, file)))
                Assert.Equal(before, Rows("tbl_seiseki"))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub ExportToAFileThatCannotBeWrittenSaysSo()
        Using f = Screen("tbl_seiseki")
            ' /proc does not accept new files, so the export fails. The cursor must be back to the
            ' default afterwards.
            Assert.EndsWith("|ＣＳＶファイル出力に失敗しました。", Click(f, "btnOutput", "/proc/tbl_seiseki.csv")(0))
            Assert.Equal(Cursors.Default, f.Cursor)
        End Using
    End Sub

    <Fact>
    Public Sub ExportOfNoRowsSaysSo()
        Db.Exec("DELETE FROM tbl_seiseki")
        Using f = Screen("tbl_seiseki")
            ' With no rows listed, the export stops at this one message.
            Assert.Equal({"データなし|ファイルに出力するデータが抽出されていません。"}, Click(f, "btnOutput", Path.Combine(Folder, "none.csv")))
        End Using
    End Sub

End Class
