' Shows the questions for one contents code and sequence number in a grid and keeps a detail panel
' in step with the grid's current row. Load queries the database, moves to the first row, then
' calls the current-cell handler, and every navigation button and the delete path reuse that
' handler to redraw the count label and detail boxes. The move buttons change the grid's
' CurrentRowIndex, and at a boundary they call the handler directly instead. Delete works on the
' database inside a transaction before it touches the DataSet, and import, export and a URL
' preview on the third tab complete the form.
Partial Public Class frmMondaiEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Import calls this handler again. Clearing the table before Fill means each run starts from
    ''' an empty table instead of adding to the rows already held.
    ''' </summary>
    Private Sub frmMondaiEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        ' データ表示
        StatusBar1.Panels(0).Text = "検索中です。しばらくお待ち下さい..."

        ' データセットをクリア
        dsnayutadb1.tbl_question.Clear()

        ' 詳細項目をクリアする
        ClearDetail()

        ' 検索キーにあったレコードの検索
        Dim dba As New DataBaseAccess(strConnectionString)
        ' Despite its name, this variable holds the whole SELECT statement, built piece by piece
        ' with named parameters for both search keys.
        Dim sqlWhere As String = ""

        sqlWhere &= "SELECT * FROM tbl_question"
        sqlWhere &= " WHERE contents_code = @contents_code"
        sqlWhere &= "   AND seqno         = @seqno"
        ' Both key values are trimmed. Parameters may be added before CommandText is set because
        ' Fill reads both only when it runs. seqno is sent as text with an Unknown type, so the
        ' server works out the type from the column.
        dba.DataAdapter.SelectCommand.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Trim(txtContents_code.Text)
        dba.DataAdapter.SelectCommand.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Unknown).Value = Trim(txtSeqno.Text)

        ' This sort order sets the grid order, so it decides which row Position 0 picks and what
        ' the move buttons step through.
        sqlWhere &= " ORDER BY contents_code ASC, seqno ASC, mondai_bangou ASC, mondai_seqno ASC"

        ' If the query fails, the message is shown and the code after End Try still runs, so the
        ' grid is positioned and redrawn on whatever the table holds, possibly nothing.
        Try

            ' 検索(Select)コマンドオブジェクトにSQLのWhere文をセット
            dba.DataAdapter.SelectCommand.CommandText = sqlWhere

            ' データ取得
            GridUpdate(grdResult, dsnayutadb1, "tbl_question", Sub() dba.DataAdapter.Fill(dsnayutadb1, "tbl_question"))

        Catch exp As Exception

            ' エラーメッセージ表示
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" & vbCrLf & vbCrLf _
                    & Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー発生")

        End Try

        ' 先頭行の項目をセットする
        Me.BindingContext(dsnayutadb1, "tbl_question").Position = 0

        ' 明細項目にデータをセットする
        grdResult_CurrentCellChanged(sender, e)

        ' データ表示
        StatusBar1.Panels(0).Text = ""

        ' マウスポインタを元に戻す
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Each tick writes the current date and time, turned into text, to the second status panel.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' システムの日付(現在時刻)をセットする
        StatusBar1.Panels(1).Text = Now()

    End Sub

    ''' <summary>
    ''' How the count label is built: with 10 rows and Position 2 it reads "3 / 10", and grouping
    ''' gives "1,234" for large counts. With an empty table, Position is -1 and Count is 0, so it
    ''' reads "0 / 0" and the handler then exits.
    ''' </summary>
    Private Sub grdResult_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdResult.CurrentCellChanged

        ' 詳細項目をクリアする
        ClearDetail()

        ' データカウントを表示する
        lblDataCount.Text = FormatNumber(Me.BindingContext(dsnayutadb1, "tbl_question").Position + 1, 0, TriState.True, TriState.True, TriState.True) & " / " & FormatNumber(Me.BindingContext(dsnayutadb1, "tbl_question").Count, 0, TriState.True, TriState.True, TriState.True)

        ' 行が選択されていない場合は処理を終了する
        If Me.BindingContext(dsnayutadb1, "tbl_question").Position < 0 Then
            ' This exit comes before the wait cursor is set, so with no current row the details
            ' stay cleared and the cursor is left as it was.
            Exit Sub
        End If

        ' マウスポインタを待機中にする
        Me.Cursor = Cursors.WaitCursor

        ' 主キー項目は入力不可とする
        txtMondai_bangou.Enabled = False
        ' The key boxes are disabled while an existing row is shown, so its key cannot be changed
        ' from the detail panel.
        txtMondai_seqno.Enabled = False

        ' 明細項目に表示
        Dim rowView As DataRowView = Me.BindingContext(dsnayutadb1, "tbl_question").Current

        ' Appending "" turns DBNull into an empty string before Trim, so a null column shows blank
        ' instead of raising an error.
        txtMondai_bangou.Text = Trim(rowView("mondai_bangou") & "")
        txtMondai_seqno.Text = Trim(rowView("mondai_seqno") & "")
        txtMondai_title.Text = Trim(rowView("mondai_title") & "")
        txtMondaibun.Text = Trim(rowView("mondaibun") & "")
        txtSeikai.Text = Trim(rowView("seikai") & "")
        txtDummy1.Text = Trim(rowView("dummy1") & "")
        txtDummy2.Text = Trim(rowView("dummy2") & "")
        txtDummy3.Text = Trim(rowView("dummy3") & "")
        txtDummy4.Text = Trim(rowView("dummy4") & "")
        txtUrl.Text = Trim(rowView("url") & "")
        txtTensu.Text = Trim(rowView("tensu") & "")
        txtSetsumeibun.Text = Trim(rowView("setsumeibun") & "")
        txtTouroku_Nichiji.Text = Trim(rowView("touroku_nichiji") & "")
        txtTourokusya_code.Text = Trim(rowView("tourokusya_code") & "")
        txtTourokusya_name.Text = Trim(rowView("tourokusya_name") & "")
        txtKoushin_nichiji.Text = Trim(rowView("koushin_nichiji") & "")
        txtKoushinsya_code.Text = Trim(rowView("koushinsya_code") & "")
        txtKoushinsya_name.Text = Trim(rowView("koushinsya_name") & "")

        ' マウスポインタを元に戻す
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Double-clicking does the same as the select button: it switches to the detail tab only if a
    ''' row is current.
    ''' </summary>
    Private Sub grdResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdResult.DoubleClick

        ' 処理をすべて実行
        btn選択_Click(sender, e)

    End Sub

    ''' <summary>
    ''' The Delete key goes through the same path as the delete button, so the confirmation dialog
    ''' still appears.
    ''' </summary>
    Private Sub grdResult_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdResult.KeyDown

        ' DEL キー押下時の処理
        If e.KeyCode = Keys.Delete Then

            ' 処理をすべて実行
            btn削除_Click(sender, e)

        End If

    End Sub

    ''' <summary>
    ''' If the grid is already on row 0, the else branch calls the handler directly so the detail
    ''' panel is still redrawn.
    ''' </summary>
    Private Sub btnMoveFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveFirst.Click

        ' 行が選択されていない場合は処理を終了する
        If grdResult.CurrentRowIndex < 0 Then
            Exit Sub
        End If

        ' 先頭行か判定する
        If grdResult.CurrentRowIndex > 0 Then

            ' 先頭行の項目をセットする
            grdResult.CurrentRowIndex = 0

        Else

            ' 詳細項目を再表示する
            grdResult_CurrentCellChanged(sender, e)

        End If

    End Sub

    ''' <summary>
    ''' From row 0 the index is not lowered below zero; the details are only redrawn.
    ''' </summary>
    Private Sub btnMovePrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMovePrev.Click

        ' 行が選択されていない場合は処理を終了する
        If grdResult.CurrentRowIndex < 0 Then
            Exit Sub
        End If

        ' 先頭行か判定する
        If grdResult.CurrentRowIndex > 0 Then

            ' 前の行の項目をセットする
            grdResult.CurrentRowIndex -= 1

        Else

            ' 詳細項目を再表示する
            grdResult_CurrentCellChanged(sender, e)

        End If

    End Sub

    ''' <summary>
    ''' Example: with 5 rows, index 3 moves to 4, while index 4 (Count - 1) stays put and is
    ''' redrawn.
    ''' </summary>
    Private Sub btnMoveNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveNext.Click

        ' 行が選択されていない場合は処理を終了する
        If grdResult.CurrentRowIndex < 0 Then
            Exit Sub
        End If

        ' 最終行か判定する
        If grdResult.CurrentRowIndex < Me.BindingContext(dsnayutadb1, "tbl_question").Count - 1 Then

            ' 次の行の項目をセットする
            grdResult.CurrentRowIndex += 1

        Else

            ' 詳細項目を再表示する
            grdResult_CurrentCellChanged(sender, e)

        End If

    End Sub

    ''' <summary>
    ''' Jumps straight to index Count - 1; if already there, the details are only redrawn.
    ''' </summary>
    Private Sub btnMoveLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveLast.Click

        ' 行が選択されていない場合は処理を終了する
        If grdResult.CurrentRowIndex < 0 Then
            Exit Sub
        End If

        ' 最終行か判定する
        If grdResult.CurrentRowIndex <> Me.BindingContext(dsnayutadb1, "tbl_question").Count - 1 Then

            ' 最終行の項目をセットする
            grdResult.CurrentRowIndex = Me.BindingContext(dsnayutadb1, "tbl_question").Count - 1

        Else

            ' 詳細項目を再表示する
            grdResult_CurrentCellChanged(sender, e)

        End If

    End Sub

    ''' <summary>
    ''' Resets every input and puts focus on the first search box.
    ''' </summary>
    Private Sub btnクリア_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnクリア.Click

        ' 入力項目をクリアする
        ClearAll()

        ' 検索先頭項目にフォーカスをセット
        txtDContents_name.Select()

    End Sub

    ''' <summary>
    ''' The grid position is left unchanged. Only the detail boxes and the label are reset before
    ''' the form switches to the detail tab, with the question number box focused and its text
    ''' selected.
    ''' </summary>
    Private Sub btn新規追加_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn新規追加.Click

        ' データをクリアする
        ClearDetail()

        ' データカウントに新規追加と表示
        lblDataCount.Text = "新規追加"

        ' 選択タブページを切り替える
        TabControl1.SelectedIndex = 1

        ' 先頭項目にあたる項目にフォーカスをセット
        txtMondai_bangou.Select()

        txtMondai_bangou.SelectAll()

    End Sub

    ''' <summary>
    ''' The question keys come from the grid's current row, not from the detail boxes, which
    ''' 新規追加 clears. The database row is deleted first, the transaction commits, then the
    ''' DataSet row is deleted. If the SQL or the commit fails, the DataSet row stays.
    ''' </summary>
    Private Sub btn削除_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn削除.Click

        ' 行が選択されていない場合は処理を終了する
        If grdResult.CurrentRowIndex < 0 Then
            Exit Sub
        End If

        ' The current row is taken before the confirmation dialog, and its key values feed the
        ' DELETE below.
        Dim rowView As DataRowView = Me.BindingContext(dsnayutadb1, "tbl_question").Current

        ' メッセージ表示
        If MsgBox("このデータをデータベースから削除してもよろしいですか？", _
                   MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, _
                   "データの削除") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' マウスポインタを待機中にする
        Me.Cursor = Cursors.WaitCursor

        ' データ更新？
        StatusBar1.Panels(0).Text = "削除中です。しばらくお待ち下さい..."

        Dim strSql As String = ""

        ' データベース接続オブジェクト作成
        Dim dba As New DataBaseAccess(strConnectionString)

        ' Assigning the transaction to Command makes ExecuteNonQuery run inside it. Commit comes
        ' before GridRemove, so the grid only drops rows the database has already lost.
        Try

            ' データベース接続オブジェクトのオープン
            dba.Connection.Open()

            ' データベースコマンドのトランザクション作成
            dba.Command.Transaction = dba.Connection.BeginTransaction()

            ' レコード削除
            strSql = ""
            strSql &= "DELETE FROM tbl_question"
            strSql &= " WHERE contents_code = @contents_code"
            strSql &= "   AND seqno         = @seqno"
            strSql &= "   AND mondai_bangou = @mondai_bangou"
            strSql &= "   AND mondai_seqno  = @mondai_seqno"

            dba.Command.CommandText = strSql
            ' Clearing first leaves the command with exactly these four parameters.
            dba.Command.Parameters.Clear()
            ' contents_code and seqno come from the header text boxes as they stand now, not from
            ' the row.
            dba.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
            dba.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtSeqno.Text
            dba.Command.Parameters.Add("@mondai_bangou", NpgsqlTypes.NpgsqlDbType.Unknown).Value = rowView.Item("mondai_bangou")
            dba.Command.Parameters.Add("@mondai_seqno", NpgsqlTypes.NpgsqlDbType.Unknown).Value = rowView.Item("mondai_seqno")
            dba.Command.ExecuteNonQuery()

            ' トランザクション終了(コミット)
            dba.Command.Transaction.Commit()

            ' DataSet上の削除
            GridRemove(grdResult, dsnayutadb1, "tbl_question", rowView.Row)

        Catch Exp As Exception

            ' エラーの場合トランザクション終了(ロールバック)
            If Not dba.Command.Transaction Is Nothing Then
                ' Rollback is attempted only when a transaction exists. If Open failed, none was
                ' begun.
                dba.Command.Transaction.Rollback()
            End If

            ' エラーメッセージ表示
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" & vbCrLf & vbCrLf _
                    & Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー発生")

        Finally

            ' データベース接続オブジェクトのクローズ
            dba.Close()

        End Try

        ' 明細項目にデータをセットする
        grdResult_CurrentCellChanged(sender, e)

        ' データ更新？
        StatusBar1.Panels(0).Text = ""

        ' マウスポインタを元に戻す
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Needs a current row, then shows tab index 1, where the detail boxes filled by the
    ''' current-cell handler are.
    ''' </summary>
    Private Sub btn選択_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn選択.Click

        ' 行が選択されていない場合は処理を終了する
        If grdResult.CurrentRowIndex < 0 Then
            Exit Sub
        End If

        ' 選択タブページを切り替える
        TabControl1.SelectedIndex = 1

    End Sub

    Private Sub btnOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOutput.Click

        ' エクスポート処理
        Dim coc As New ClassOutputFile
        ' Exports the whole tbl_question table as the DataSet holds it, passing the "all" option.
        coc.OutputFile(Me, dsnayutadb1.tbl_question, "tbl_question", StatusBar1, "all")

    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click

        ' インポート処理
        Dim cic As New ClassImportFile
        ' The import runs inside GridUpdate and is given the four key column names. Load then runs
        ' again so the grid shows the rows freshly read from the database.
        GridUpdate(grdResult, dsnayutadb1, "tbl_question", Sub() cic.ImportFile(Me, dsnayutadb1.tbl_question, "tbl_question", StatusBar1, "contents_code", "seqno", "mondai_bangou", "mondai_seqno", "", "all"))

        ' 再度データを開く
        frmMondaiEditor_Load(sender, e)

    End Sub

    Private Sub btn戻る_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn戻る.Click
        ' マウスポインタを待機中にする
        Me.Cursor = Cursors.WaitCursor

        ' The wait cursor is set just before Close, and the default cursor is restored after it
        ' returns.
        Me.Close()

        ' マウスポインタを元に戻す
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btn確認表示_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn確認表示.Click

        ' URL入力がない場合は処理を終了する
        If txtUrl.Text = "" Then
            ' An empty URL or one that IsValidUrl rejects ends the handler quietly, with no
            ' message. Only a valid URL switches to tab index 2 and loads it in the browser
            ' control.
            Exit Sub
        End If

        ' URL書式チェック
        If Not IsValidUrl(txtUrl.Text) Then
            Exit Sub
        End If

        ' 選択タブページを切り替える
        TabControl1.SelectedIndex = 2

        ' 表示
        AxWebBrowser1.Navigate(txtUrl.Text)

    End Sub
End Class
