' Saves one question record from the detail tab into tbl_question through Npgsql, and wires the
' form's focus, hover and clear helpers. The enabled state of txtMondai_bangou is the shared mode
' flag: ClearDetail enables it to mean "new record", and a successful save disables it so the next
' save becomes an update. A save runs in this order: field validation, a duplicate-key check
' (insert mode only), then one INSERT or UPDATE inside a transaction. After that it mirrors the
' same values into dsnayutadb1 and the detail text boxes, so the grid matches the database without
' a re-query. The focus and hover handlers only change the status bar text, control text and
' button colours.
Imports Npgsql
Imports NpgsqlTypes

Partial Public Class frmMondaiEditor
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------------------
    '　機能：登録ボタンクリック時処理
    '　引数：object, System.EventArgs
    '　戻値：
    '　機能：登録ボタンクリック時処理
    '--------------------------------------------------------------------------------------
    Private Sub btn登録_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn登録.Click

        ' Error icons from an earlier attempt are reset first, so after this pass only the field
        ' that fails now carries one.
        ClearErrorProvider(ErrorProvider1, TabPage2.Controls)

        ' Checks run top to bottom and stop at the first failure. If both the question number and
        ' the title are empty, only the number is reported and focused.
        If txtMondai_bangou.Text = "" Then
            MsgBox("問題番号を入力して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "問題番号未入力")
            txtMondai_bangou.Select()
            ErrorProvider1.SetError(txtMondai_bangou, "問題番号を入力して下さい。")
            Exit Sub
        Else
            ' IsNumeric also accepts forms such as "1.5" or " 12 ", so this only proves the text
            ' converts to a number. The database decides whether the value fits the column.
            If Not (IsNumeric(txtMondai_bangou.Text)) Then
                MsgBox("問題番号は数値で入力して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "問題番号入力エラー")
                txtMondai_bangou.Select()
                ErrorProvider1.SetError(txtMondai_bangou, "問題番号は数値で入力して下さい。")
                Exit Sub
            End If
        End If
        ' Same two-step check (empty, then numeric) as the question number, for the second key
        ' field.
        If txtMondai_seqno.Text = "" Then
            MsgBox("問題ＳＥＱＮＯを入力して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "問題ＳＥＱＮＯ未入力")
            txtMondai_seqno.Select()
            ErrorProvider1.SetError(txtMondai_seqno, "問題ＳＥＱＮＯを入力して下さい。")
            Exit Sub
        Else
            If Not (IsNumeric(txtMondai_seqno.Text)) Then
                MsgBox("問題ＳＥＱＮＯは数値で入力して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "問題ＳＥＱＮＯ入力エラー")
                txtMondai_seqno.Select()
                ErrorProvider1.SetError(txtMondai_seqno, "問題ＳＥＱＮＯは数値で入力して下さい。")
                Exit Sub
            End If
        End If

        ' The score goes through the same empty-then-numeric pair. It is the only non-key field
        ' that must be numeric.
        If txtTensu.Text = "" Then
            MsgBox("点数を入力して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "点数未入力")
            txtTensu.Select()
            ErrorProvider1.SetError(txtTensu, "点数を入力して下さい。")
            Exit Sub
        Else
            If Not (IsNumeric(txtTensu.Text)) Then
                MsgBox("点数は数値で入力して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "点数入力エラー")
                txtTensu.Select()
                ErrorProvider1.SetError(txtTensu, "点数は数値で入力して下さい。")
                Exit Sub
            End If
        End If
        ' The title, text, answer and four dummy fields are only required to be non-empty; their
        ' content is not checked.
        If txtMondai_title.Text = "" Then
            MsgBox("問題タイトルを入力して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "問題タイトル未入力")
            txtMondai_title.Select()
            ErrorProvider1.SetError(txtMondai_title, "問題タイトルを入力して下さい。")
            Exit Sub
        End If
        If txtMondaibun.Text = "" Then
            MsgBox("問題文を入力して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "問題文未入力")
            txtMondaibun.Select()
            ErrorProvider1.SetError(txtMondaibun, "問題文を入力して下さい。")
            Exit Sub
        End If
        If txtSeikai.Text = "" Then
            MsgBox("正解を入力して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "正解未入力")
            txtSeikai.Select()
            ErrorProvider1.SetError(txtSeikai, "正解を入力して下さい。")
            Exit Sub
        End If
        If txtDummy1.Text = "" Then
            MsgBox("ダミー１を入力して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "ダミー１未入力")
            txtDummy1.Select()
            ErrorProvider1.SetError(txtDummy1, "ダミー１を入力して下さい。")
            Exit Sub
        End If
        If txtDummy2.Text = "" Then
            MsgBox("ダミー２を入力して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "ダミー２未入力")
            txtDummy2.Select()
            ErrorProvider1.SetError(txtDummy2, "ダミー２を入力して下さい。")
            Exit Sub
        End If
        If txtDummy3.Text = "" Then
            MsgBox("ダミー３を入力して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "ダミー３未入力")
            txtDummy3.Select()
            ErrorProvider1.SetError(txtDummy3, "ダミー３を入力して下さい。")
            Exit Sub
        End If
        If txtDummy4.Text = "" Then
            MsgBox("ダミー４を入力して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "ダミー４未入力")
            txtDummy4.Select()
            ErrorProvider1.SetError(txtDummy4, "ダミー４を入力して下さい。")
            Exit Sub
        End If

        '2006/12/21　URLのフォーマットチェック追加
        If txtUrl.Text <> "" Then
            ' The URL is optional. Only a non-empty value goes through IsValidUrl, and an empty
            ' URL is saved as an empty string.
            If Not (IsValidUrl(txtUrl.Text)) Then
                MsgBox("ＵＲＬの形式が正しくありません。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "ＵＲＬ形式不正")
                txtUrl.Select()
                ErrorProvider1.SetError(txtUrl, "ＵＲＬの形式が正しくありません。")
                Exit Sub
            End If
        End If

        '--------------------------------------------------------------------------------
        '　単一キーチェック
        '　１．ＣHECK対象テーブル名
        '　２．主キーのｶﾗﾑ名入力
        '　３．ユーザー入力による１つ目の単一キーのｶﾗﾑ名、値ﾍﾟｱ
        '　４．ユーザー入力による２つ目の単一キーのｶﾗﾑ名、値ﾍﾟｱ
        '　以降順番に入力
        '　この情報は、選択されているテーブルデータにより設定する変数とする。
        '--------------------------------------------------------------------------------
        If txtMondai_bangou.Enabled = True Then
            ' Runs only in insert mode. The four key column/value pairs (contents_code, seqno,
            ' mondai_bangou, mondai_seqno) are passed and the unused trailing slots are filled
            ' with empty strings. A True result stops the save before any connection or
            ' transaction is opened.
            If IsExistTable("tbl_question", _
                            "contents_code", "contents_code", txtContents_code.Text, _
                            "seqno", txtSeqno.Text, _
                            "mondai_bangou", txtMondai_bangou.Text, _
                            "mondai_seqno", txtMondai_seqno.Text, _
                            "", "", "") Then
                MsgBox("入力されたレコードは既に登録されています。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "ＤＢ登録済")
                txtMondai_seqno.Select()
                txtMondai_seqno.SelectAll()
                ErrorProvider1.SetError(txtMondai_seqno, "入力されたレコードは既に登録されています。")
                Exit Sub
            End If
        End If
        ' The wait cursor and status text are set only after every early Exit Sub, so a failed
        ' validation never leaves them changed.
        Cursor = Cursors.WaitCursor
        StatusBar1.Panels(0).Text = "登録処理中です。しばらくお待ち下さい..."

        ' Created outside the Try so that Finally can always reach dba. If the constructor itself
        ' throws, the exception leaves this handler before the Try.
        Dim dba As New DataBaseAccess(strConnectionString)
        Dim strSQL As String = ""
        Try
            ' Taken once, with millisecond precision as text, and reused for the SQL parameters,
            ' the in-memory row and the detail text boxes, so all three show the same timestamp.
            Dim udate As String = Format(Now, "yyyy/MM/dd HH:mm:ss.fff")

            dba.Connection.Open()
            ' The transaction is attached to the command, so the ExecuteNonQuery below runs inside
            ' it. The Catch block tests this same property to decide whether to roll back.
            dba.Command.Transaction = dba.Connection.BeginTransaction

            ' The same enabled flag as the duplicate check picks INSERT or UPDATE, so both
            ' decisions always agree.
            If txtMondai_bangou.Enabled = True Then
                '
                ' 新規登録処理のＳＱＬ
                '
                strSQL = ""
                ' The statement is built from fixed text only. Every user value reaches it through
                ' the named parameters bound below.
                strSQL = strSQL & "INSERT INTO tbl_question "
                strSQL = strSQL & "("
                strSQL = strSQL & " contents_code,"
                strSQL = strSQL & " seqno,"
                strSQL = strSQL & " mondai_bangou,"
                strSQL = strSQL & " mondai_seqno,"
                strSQL = strSQL & " mondai_title,"
                strSQL = strSQL & " mondaibun,"
                strSQL = strSQL & " seikai,"
                strSQL = strSQL & " dummy1,"
                strSQL = strSQL & " dummy2,"
                strSQL = strSQL & " dummy3,"
                strSQL = strSQL & " dummy4,"
                strSQL = strSQL & " tensu,"
                strSQL = strSQL & " setsumeibun,"
                strSQL = strSQL & " url,"
                strSQL = strSQL & " touroku_nichiji,"
                strSQL = strSQL & " tourokusya_code,"
                strSQL = strSQL & " tourokusya_name,"
                strSQL = strSQL & " koushin_nichiji,"
                strSQL = strSQL & " koushinsya_code,"
                strSQL = strSQL & " koushinsya_name"
                strSQL = strSQL & ") "
                strSQL = strSQL & "VALUES("
                strSQL = strSQL & " @contents_code,"
                strSQL = strSQL & " @seqno,"
                strSQL = strSQL & " @mondai_bangou,"
                strSQL = strSQL & " @mondai_seqno,"
                strSQL = strSQL & " @mondai_title,"
                strSQL = strSQL & " @mondaibun,"
                strSQL = strSQL & " @seikai,"
                strSQL = strSQL & " @dummy1,"
                strSQL = strSQL & " @dummy2,"
                strSQL = strSQL & " @dummy3,"
                strSQL = strSQL & " @dummy4,"
                strSQL = strSQL & " @tensu,"
                strSQL = strSQL & " @setsumeibun,"
                strSQL = strSQL & " @url,"
                ' @WriteDateTime appears twice, so touroku_nichiji and koushin_nichiji of a new
                ' row get the same timestamp.
                strSQL = strSQL & " @WriteDateTime,"
                strSQL = strSQL & " @tourokusya_code,"
                strSQL = strSQL & " @tourokusya_name,"
                strSQL = strSQL & " @WriteDateTime,"
                strSQL = strSQL & " @koushinsya_code,"
                strSQL = strSQL & " @koushinsya_name"
                strSQL = strSQL & ")"

                dba.Command.CommandText = strSQL

                ' Clearing first ensures the command carries only the parameters added here.
                dba.Command.Parameters.Clear()
                dba.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
                ' NpgsqlDbType.Unknown sends the text without a declared type and leaves the
                ' conversion to the server. This is used for the numeric-looking fields seqno,
                ' mondai_bangou, mondai_seqno and tensu.
                dba.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtSeqno.Text
                dba.Command.Parameters.Add("@mondai_bangou", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtMondai_bangou.Text
                dba.Command.Parameters.Add("@mondai_seqno", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtMondai_seqno.Text
                dba.Command.Parameters.Add("@mondai_title", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtMondai_title.Text
                dba.Command.Parameters.Add("@mondaibun", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtMondaibun.Text
                dba.Command.Parameters.Add("@seikai", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtSeikai.Text
                dba.Command.Parameters.Add("@dummy1", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtDummy1.Text
                dba.Command.Parameters.Add("@dummy2", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtDummy2.Text
                dba.Command.Parameters.Add("@dummy3", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtDummy3.Text
                dba.Command.Parameters.Add("@dummy4", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtDummy4.Text
                dba.Command.Parameters.Add("@tensu", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtTensu.Text
                dba.Command.Parameters.Add("@setsumeibun", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtSetsumeibun.Text
                dba.Command.Parameters.Add("@url", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtUrl.Text
                dba.Command.Parameters.Add("@WriteDateTime", NpgsqlTypes.NpgsqlDbType.Varchar).Value = udate
                ' The registrant and updater code and name columns are written as empty strings on
                ' insert.
                dba.Command.Parameters.Add("@tourokusya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""
                dba.Command.Parameters.Add("@tourokusya_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""
                dba.Command.Parameters.Add("@koushinsya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""
                dba.Command.Parameters.Add("@koushinsya_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""

                ' The row is written, but nothing is final until the Commit after this If block.
                dba.Command.ExecuteNonQuery()

                ' データ１件追加
                Dim dr As dsNayutadb.tbl_questionRow
                ' Builds a typed row for dsnayutadb1 with the same values that were just inserted,
                ' so the grid can show it without reading the table again.
                dr = dsnayutadb1.tbl_question.NewRow()

                dr.contents_code = txtContents_code.Text
                dr.seqno = txtSeqno.Text
                dr.mondai_bangou = txtMondai_bangou.Text
                dr.mondai_seqno = txtMondai_seqno.Text
                dr.mondai_title = txtMondai_title.Text
                dr.mondaibun = txtMondaibun.Text
                dr.seikai = txtSeikai.Text
                dr.dummy1 = txtDummy1.Text
                dr.dummy2 = txtDummy2.Text
                dr.dummy3 = txtDummy3.Text
                dr.dummy4 = txtDummy4.Text
                dr.tensu = txtTensu.Text
                dr.setsumeibun = txtSetsumeibun.Text
                dr.url = txtUrl.Text
                dr.touroku_nichiji = udate
                dr.tourokusya_code = ""
                dr.tourokusya_name = ""
                dr.koushin_nichiji = udate
                dr.koushinsya_code = ""
                dr.koushinsya_name = ""

                ' The row is added through the delegate handed to GridUpdate. This happens inside
                ' the Try, before the transaction is committed.
                GridUpdate(grdResult, dsnayutadb1, "tbl_question", Sub() dsnayutadb1.tbl_question.Rows.Add(dr))

                ' The read-only audit boxes are filled with the values just written, so an update
                ' that follows carries them forward.
                txtTouroku_Nichiji.Text = udate
                txtTourokusya_code.Text = ""
                txtTourokusya_name.Text = ""
                txtKoushin_nichiji.Text = udate
                txtKoushinsya_code.Text = ""
                txtKoushinsya_name.Text = ""

                '　一覧内容へフォーカスを設定
                For i As Integer = 0 To dsnayutadb1.tbl_question.Count - 1
                    ' Each grid row's first four columns are compared with the key fields, and the
                    ' first match becomes the current row. And evaluates all four comparisons. If
                    ' no row matches, the current row stays where it was.
                    If (grdResult.Item(i, 0) = txtContents_code.Text) _
                    And (grdResult.Item(i, 1) = txtSeqno.Text) _
                    And (grdResult.Item(i, 2) = txtMondai_bangou.Text) _
                    And (grdResult.Item(i, 3) = txtMondai_seqno.Text) Then
                        grdResult.CurrentRowIndex = i
                        Exit For
                    End If
                Next
            Else
                ' The key columns appear both in SET and in WHERE with the same parameters, so
                ' they are rewritten with their current values. In this mode the key boxes are
                ' disabled.
                strSQL = ""
                strSQL = strSQL & "UPDATE tbl_question"
                strSQL = strSQL & " SET contents_code   = @contents_code,"
                strSQL = strSQL & "     seqno           = @seqno,"
                strSQL = strSQL & "     mondai_bangou   = @mondai_bangou,"
                strSQL = strSQL & "     mondai_seqno    = @mondai_seqno,"
                strSQL = strSQL & "     mondai_title    = @mondai_title,"
                strSQL = strSQL & "     mondaibun       = @mondaibun,"
                strSQL = strSQL & "     seikai          = @seikai,"
                strSQL = strSQL & "     dummy1          = @dummy1,"
                strSQL = strSQL & "     dummy2          = @dummy2,"
                strSQL = strSQL & "     dummy3          = @dummy3,"
                strSQL = strSQL & "     dummy4          = @dummy4,"
                strSQL = strSQL & "     tensu           = @tensu,"
                strSQL = strSQL & "     setsumeibun     = @setsumeibun,"
                strSQL = strSQL & "     url             = @url,"
                ' The registration date, code and name come back from their text boxes, so the
                ' values loaded or set at insert time are kept. Only koushin_nichiji gets the new
                ' timestamp.
                strSQL = strSQL & "     touroku_nichiji = @touroku_Nichiji,"
                strSQL = strSQL & "     tourokusya_code = @tourokusya_code,"
                strSQL = strSQL & "     tourokusya_name = @tourokusya_name,"
                strSQL = strSQL & "     koushin_nichiji = @WriteDateTime,"
                strSQL = strSQL & "     koushinsya_code = @koushinsya_code,"
                strSQL = strSQL & "     koushinsya_name = @koushinsya_name"
                strSQL = strSQL & " WHERE contents_code = @contents_code"
                strSQL = strSQL & "   AND seqno         = @seqno"
                strSQL = strSQL & "   AND mondai_bangou = @mondai_bangou"
                strSQL = strSQL & "   AND mondai_seqno  = @mondai_seqno"

                dba.Command.CommandText = strSQL

                dba.Command.Parameters.Clear()
                dba.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
                dba.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtSeqno.Text
                dba.Command.Parameters.Add("@mondai_bangou", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtMondai_bangou.Text
                dba.Command.Parameters.Add("@mondai_seqno", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtMondai_seqno.Text
                dba.Command.Parameters.Add("@mondai_title", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtMondai_title.Text
                dba.Command.Parameters.Add("@mondaibun", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtMondaibun.Text
                dba.Command.Parameters.Add("@seikai", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtSeikai.Text
                dba.Command.Parameters.Add("@dummy1", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtDummy1.Text
                dba.Command.Parameters.Add("@dummy2", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtDummy2.Text
                dba.Command.Parameters.Add("@dummy3", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtDummy3.Text
                dba.Command.Parameters.Add("@dummy4", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtDummy4.Text
                dba.Command.Parameters.Add("@tensu", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtTensu.Text
                dba.Command.Parameters.Add("@setsumeibun", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtSetsumeibun.Text
                dba.Command.Parameters.Add("@url", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtUrl.Text
                dba.Command.Parameters.Add("@touroku_Nichiji", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtTouroku_Nichiji.Text
                dba.Command.Parameters.Add("@tourokusya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtTourokusya_code.Text
                dba.Command.Parameters.Add("@tourokusya_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtTourokusya_name.Text
                dba.Command.Parameters.Add("@WriteDateTime", NpgsqlTypes.NpgsqlDbType.Varchar).Value = udate
                ' Updater code and name are cleared on every update.
                dba.Command.Parameters.Add("@koushinsya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""
                dba.Command.Parameters.Add("@koushinsya_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""

                dba.Command.ExecuteNonQuery()

                '
                ' ビューのカレントレコードへ書き戻し
                '
                Dim dr As DataRowView
                ' Writes back into whatever row the binding manager for tbl_question currently
                ' points to. The grid then shows the edit without a re-query.
                dr = BindingContext(dsnayutadb1, "tbl_question").Current

                dr("contents_code") = txtContents_code.Text
                dr("seqno") = txtSeqno.Text
                dr("mondai_bangou") = txtMondai_bangou.Text
                dr("mondai_seqno") = txtMondai_seqno.Text
                dr("mondai_title") = txtMondai_title.Text
                dr("mondaibun") = txtMondaibun.Text
                dr("seikai") = txtSeikai.Text
                dr("dummy1") = txtDummy1.Text
                dr("dummy2") = txtDummy2.Text
                dr("dummy3") = txtDummy3.Text
                dr("dummy4") = txtDummy4.Text
                dr("tensu") = txtTensu.Text
                dr("setsumeibun") = txtSetsumeibun.Text
                dr("url") = txtUrl.Text
                dr("touroku_nichiji") = txtTouroku_Nichiji.Text
                dr("tourokusya_code") = txtTourokusya_code.Text
                dr("tourokusya_name") = txtTourokusya_name.Text
                dr("koushin_nichiji") = udate
                dr("koushinsya_code") = ""
                dr("koushinsya_name") = ""

                txtKoushin_nichiji.Text = udate
                txtKoushinsya_code.Text = ""
                txtKoushinsya_name.Text = ""
            End If

            ' Reached only if the SQL and the in-memory updates all succeeded. Any exception skips
            ' straight to Catch.
            dba.Command.Transaction.Commit()

            ' Disabling the key boxes switches the form to update mode. If an exception occurred,
            ' this line is skipped, so a retry runs in the same mode as before.
            txtMondai_bangou.Enabled = False
            txtMondai_seqno.Enabled = False

        Catch exp As Exception

            ' エラーが発生した場合、ロールバック
            If Not dba.Command.Transaction Is Nothing Then
                ' Command.Transaction is Nothing when the failure happened before
                ' BeginTransaction, for example in Connection.Open, so there is nothing to roll
                ' back.
                dba.Command.Transaction.Rollback()
            End If

            ' Err is filled from the caught exception, so its number and description are shown
            ' after the fixed heading text.
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" & vbCrLf & vbCrLf & Err.Number & ":" & Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "エラー発生")

        Finally
            ' Runs on both the success and the failure path.
            dba.Close()

        End Try
        ' Calls the grid's current-cell handler directly on every path that got past validation,
        ' whether the save succeeded or not.
        grdResult_CurrentCellChanged(sender, e)

        ' The status text and cursor are reset last, after the handler call above.
        StatusBar1.Panels(0).Text = ""
        Cursor = Cursors.Default
    End Sub


    '--------------------------------------------------------------------------------------
    '　機能：全クリア処理
    '　引数：None
    '　戻値：None
    '　機能：全クリア処理
    '--------------------------------------------------------------------------------------
    Private Sub ClearAll()
        ' Delegates everything to ClearDetail.
        ClearDetail()
    End Sub

    '--------------------------------------------------------------------------------------
    '　機能：明細クリア処理
    '　引数：None
    '　戻値：None
    '　機能：明細クリア処理
    '--------------------------------------------------------------------------------------
    Private Sub ClearDetail()

        ' Resets error icons on the detail tab before emptying its fields.
        ClearErrorProvider(ErrorProvider1, TabPage2.Controls)

        ' The counter shows "0 / 0" while the detail area is empty.
        lblDataCount.Text = "0 / 0"
        ' Re-enabling both key boxes puts the form back into insert mode for the next save.
        ' txtContents_code and txtSeqno are not cleared here, so they keep their values.
        txtMondai_bangou.Enabled = True
        txtMondai_seqno.Enabled = True
        txtMondai_bangou.Text = ""
        txtMondai_seqno.Text = ""
        txtMondai_title.Text = ""
        txtMondaibun.Text = ""
        txtSeikai.Text = ""
        txtDummy1.Text = ""
        txtDummy2.Text = ""
        txtDummy3.Text = ""
        txtDummy4.Text = ""
        txtUrl.Text = ""
        txtTensu.Text = ""
        txtSetsumeibun.Text = ""
        txtTouroku_Nichiji.Text = ""
        txtTourokusya_code.Text = ""
        txtTourokusya_name.Text = ""
        txtKoushin_nichiji.Text = ""
        txtKoushinsya_code.Text = ""
        txtKoushinsya_name.Text = ""

        ' Navigates the embedded browser control with no target.
        AxWebBrowser1.Navigate(Nothing)
    End Sub

    '--------------------------------------------------------------------------------------
    '　機能：ボタン、項目フォーカス取得時メッセージ処理
    '　引数：object, System.EventArgs
    '　戻値：None
    '　機能：ボタン、項目フォーカス取得時メッセージ処理
    '--------------------------------------------------------------------------------------
    Private Sub ShowMessage(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveNext.GotFocus, btnImport.GotFocus, btn新規追加.GotFocus, btn選択.GotFocus, btnクリア.GotFocus, btnMoveLast.GotFocus, btnMovePrev.GotFocus, btn確認表示.GotFocus, btn登録.GotFocus, txtDNaiyo.GotFocus, btnMoveFirst.GotFocus, btn戻る.GotFocus, btn削除.GotFocus, btnOutput.GotFocus, txtUrl.GotFocus, txtMondai_bangou.GotFocus, txtMondai_seqno.GotFocus, txtMondai_title.GotFocus

        'ツールチップの表示
        StatusBar1.Panels(0).Text = ToolTip1.GetToolTip(CType(sender, Control))
    End Sub

    '--------------------------------------------------------------------------------------
    '　機能：ボタン、項目フォーカス喪失時メッセージ処理
    '　引数：object, System.EventArgs
    '　戻値：None
    '　機能：ボタン、項目フォーカス喪失時メッセージ処理
    '--------------------------------------------------------------------------------------
    Private Sub ClearMessage(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveNext.Leave, btnImport.Leave, btn新規追加.Leave, btn選択.Leave, btnクリア.Leave, btnMoveLast.Leave, btnMovePrev.Leave, btn確認表示.Leave, btn登録.Leave, txtDNaiyo.Leave, btnMoveFirst.Leave, btn戻る.Leave, btn削除.Leave, btnOutput.Leave, txtUrl.Leave, txtMondai_bangou.Leave, txtMondai_seqno.Leave, txtMondai_title.Leave

        'ﾌｫｰｶｽを失った場合、前後の空白を除去
        sender.text = Trim(sender.text)
        ' The status bar is cleared when focus leaves, matching ShowMessage, which filled it on
        ' focus.
        StatusBar1.Panels(0).Text = ""
    End Sub

    '--------------------------------------------------------------------------------------
    '　機能：マウスオーバー時背景色の設定
    '　引数：object, System.EventArgs
    '　戻値：None
    '　機能：マウスオーバー時背景色の設定
    '--------------------------------------------------------------------------------------
    Private Sub ButtonMouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveNext.MouseHover, btnImport.MouseHover, btn新規追加.MouseHover, btn選択.MouseHover, btnクリア.MouseHover, btnMoveLast.MouseHover, btnMovePrev.MouseHover, btn確認表示.MouseHover, btn登録.MouseHover, btnMoveFirst.MouseHover, btn戻る.MouseHover, btn削除.MouseHover, btnOutput.MouseHover
        ' sender is Object, so BackColor is set through late binding and needs Option Strict Off.
        ' ButtonMouseLeave sets LightCyan, which is the colour a button has after the pointer
        ' leaves.
        sender.BackColor = Color.Moccasin
        'ツールチップの表示
        StatusBar1.Panels(0).Text = ToolTip1.GetToolTip(CType(sender, Control))
    End Sub

    '--------------------------------------------------------------------------------------
    '　機能：マウスリーブ時背景色の設定
    '　引数：object, System.EventArgs
    '　戻値：None
    '　機能：マウスリーブ時背景色の設定
    '--------------------------------------------------------------------------------------
    Private Sub ButtonMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveNext.MouseLeave, btnImport.MouseLeave, btn新規追加.MouseLeave, btn選択.MouseLeave, btnクリア.MouseLeave, btnMoveLast.MouseLeave, btnMovePrev.MouseLeave, btn確認表示.MouseLeave, btn登録.MouseLeave, btnMoveFirst.MouseLeave, btn戻る.MouseLeave, btn削除.MouseLeave, btnOutput.MouseLeave
        ' Also clears the status text that ButtonMouseHover filled from the tooltip.
        sender.BackColor = Color.LightCyan
        StatusBar1.Panels(0).Text = ""
    End Sub


End Class
