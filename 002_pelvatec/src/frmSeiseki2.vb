' Maintains the tbl_seiseki rows for one contents_code and seqno pair, taken from txtContents_code
' and txtSeqno. Loading fills a typed DataSet table that the grid shows, and each change of
' current row copies that row into the detail boxes on the second tab. Whether a save inserts or
' updates is carried only by the enabled state of the question-number box: ClearDetail enables it,
' while showing a row or committing a save disables it. Saves and deletes each open their own
' DataBaseAccess and run one parameterized statement in a transaction, then mirror the change in
' the local table instead of querying again. Import is followed by a full reload, and most buttons
' and boxes echo their tooltip in the status bar.
Imports NpgsqlTypes
Imports Npgsql
Imports pelvatec.DataBaseAccess
Partial Public Class frmSeiseki2

#Region " 変数及び定数の定義 "


#End Region

#Region " フォームコントロールの自動作成コード "

    ''' <summary>
    ''' InitializeComponent must run before any handler touches the grid, boxes or status bar
    ''' created by the designer.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

#Region " メソッドの定義 "

#Region " フォーム操作 "

#Region " Form_Loadイベント"

    '*****************************************************
    '  機能：成績画面表示時に起動するメソッド
    '
    '  引数：なし
    '
    '  備考：
    '*****************************************************
    Private Sub frmSeiseki2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The wait cursor and status text are set before the query so they show while Fill runs;
        ' both are reset at the end even when the query fails.
        Cursor.Current = Cursors.WaitCursor
        StatusBar1.Panels.Item(0).Text = "検索中です。しばらくお待ち下さい..."

        ' Emptying the table and the detail boxes first means a reload, such as the one after
        ' import, does not keep rows from the earlier load beside the new ones.
        dsnayutadb1.tbl_seiseki.Clear()
        ClearDetail()

        'DB接続を作成する
        Dim objDBAccess As New DataBaseAccess(strConnectionString)
        Dim strSQL As String = ""

        '━━━━━━━━━━━━━━━ 既存データの検索 ━━━━━━━━━━━━━━━

        strSQL = ""
        strSQL += "SELECT * FROM tbl_seiseki"
        strSQL += " WHERE contents_code = @contents_code"
        strSQL += "   AND seqno         = @seqno"

        ' The filter uses the trimmed header values, so " A01 " in the box matches contents_code
        ' A01.
        objDBAccess.DataAdapter.SelectCommand.Parameters.Add("@contents_code", NpgsqlDbType.Varchar).Value = Trim(txtContents_code.Text)
        ' NpgsqlDbType.Unknown sends the text without a fixed type, leaving PostgreSQL to convert
        ' it to the seqno column's type.
        objDBAccess.DataAdapter.SelectCommand.Parameters.Add("@seqno", NpgsqlDbType.Unknown).Value = Trim(txtSeqno.Text)

        ' The sort puts rows in question-number order and then user order within one contents_code
        ' and seqno pair.
        strSQL += " ORDER BY contents_code ASC, seqno ASC, mondai_bangou ASC, user_code ASC"

        Try

            objDBAccess.DataAdapter.SelectCommand.CommandText = strSQL
            ' The Fill runs inside the delegate handed to GridUpdate, so a database error raised
            ' by Fill reaches the Catch below.
            GridUpdate(grdResult, dsnayutadb1, "tbl_seiseki", Sub() objDBAccess.DataAdapter.Fill(dsnayutadb1, "tbl_seiseki"))

        Catch ex As Exception
            ' Inside a Catch, Err.Number and Err.Description reflect the caught exception, so the
            ' message shows its text.
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" & vbCrLf & vbCrLf & Err.Number & ":" & Err.Description, _
                    MsgBoxStyle.Exclamation, "エラー発生")
        End Try

        ' Moving to the first row and then calling the cell-changed handler directly refreshes the
        ' detail boxes and the counter even when the grid raises no event of its own.
        BindingContext(dsnayutadb1, "tbl_seiseki").Position = 0
        Call grdResult_CurrentCellChanged(sender, e)

        StatusBar1.Panels.Item(0).Text = ""
        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region " Timer1_Tickイベント"

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The second status panel shows the current date and time as CStr formats them, updated on
        ' each tick.
        StatusBar1.Panels.Item(1).Text = CStr(Now())

    End Sub

#End Region

#End Region

#Region " 画面制御 "

    ''' <summary>
    ''' Rebuilds the detail tab from the binding's current row; the load, move, delete and save
    ''' paths all call it to resynchronize the screen.
    ''' </summary>
    Private Sub grdResult_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdResult.CurrentCellChanged

        ' Clearing first re-enables the key boxes, so with no current row the form is left ready
        ' for a new entry.
        ClearDetail()

        ' The counter is position + 1 over count: with position 2 of 10 rows it reads "3 / 10",
        ' and with grouping 1234 rows shows as "1,234". With an empty table the position check
        ' below exits, and the counter keeps ClearDetail's "0 / 0".
        lblDataCount.Text = FormatNumber(BindingContext(dsnayutadb1, "tbl_seiseki").Position + 1, 0, TriState.True, TriState.True, TriState.True) & " / " & _
                            FormatNumber(BindingContext(dsnayutadb1, "tbl_seiseki").Count, 0, TriState.True, TriState.True, TriState.True)

        If BindingContext(dsnayutadb1, "tbl_seiseki").Position < 0 Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        ' Disabling the key boxes marks the shown data as an existing row; btn登録 tests
        ' txtMondai_bangou.Enabled to choose UPDATE over INSERT.
        txtMondai_bangou.Enabled = False
        txtUser_code.Enabled = False

        Dim dvRow As DataRowView = BindingContext(dsnayutadb1, "tbl_seiseki").Current

        ' Concatenating with "" turns a DBNull column into an empty string before Trim.
        txtMondai_bangou.Text = Trim(dvRow.Item("mondai_bangou") & "")
        txtUser_code.Text = Trim(dvRow.Item("user_code") & "")
        ' The user name is looked up again from the code rather than read from the row.
        txtUser_name.Text = mdlPelvatec.GetUser_name(txtUser_code.Text)
        txtKaisu.Text = Trim(dvRow.Item("kaisu") & "")
        txtTensu.Text = Trim(dvRow.Item("tensu") & "")
        txtTouroku_Nichiji.Text = Trim(dvRow.Item("touroku_nichiji") & "")
        txtTourokusya_code.Text = Trim(dvRow.Item("tourokusya_code") & "")
        txtTourokusya_name.Text = Trim(dvRow.Item("tourokusya_name") & "")
        txtKoushin_nichiji.Text = Trim(dvRow.Item("koushin_nichiji") & "")
        txtKoushinsya_code.Text = Trim(dvRow.Item("koushinsya_code") & "")
        txtKoushinsya_name.Text = Trim(dvRow.Item("koushinsya_name") & "")

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub grdResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdResult.DoubleClick

        ' A double-click behaves like the select button, so it only switches tabs when a row is
        ' current.
        Call btn選択_Click(sender, e)

    End Sub

    Private Sub grdResult_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdResult.KeyDown

        ' The Delete key goes through the same handler as the button, including its confirmation
        ' prompt.
        If e.KeyCode = Keys.Delete Then
            Call btn削除_Click(sender, e)
        End If

    End Sub

#End Region

#Region " データの制御 "

#Region " データ移動"

    Private Sub btnMoveFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveFirst.Click

        ' With no rows the index is below zero and the move buttons do nothing.
        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        ' Assigning the index the grid already has raises no change, so when already on the first
        ' row the details are refreshed directly.
        If grdResult.CurrentRowIndex > 0 Then
            grdResult.CurrentRowIndex = 0
        Else
            Call grdResult_CurrentCellChanged(sender, e)
        End If

    End Sub

    Private Sub btnMovePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMovePrev.Click

        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        If grdResult.CurrentRowIndex > 0 Then
            grdResult.CurrentRowIndex -= 1
        Else
            Call grdResult_CurrentCellChanged(sender, e)
        End If

    End Sub

    Private Sub btnMoveNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveNext.Click

        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        ' With 5 rows the last index is 4; at index 4 the row does not move and the details are
        ' only refreshed.
        If grdResult.CurrentRowIndex < BindingContext(dsnayutadb1, "tbl_seiseki").Count - 1 Then
            grdResult.CurrentRowIndex += 1
        Else
            Call grdResult_CurrentCellChanged(sender, e)
        End If

    End Sub

    Private Sub btnMoveLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveLast.Click

        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        ' When already on the last row the index is unchanged, so the details are refreshed
        ' directly instead.
        If grdResult.CurrentRowIndex <> BindingContext(dsnayutadb1, "tbl_seiseki").Count - 1 Then
            grdResult.CurrentRowIndex = BindingContext(dsnayutadb1, "tbl_seiseki").Count - 1
        Else
            Call grdResult_CurrentCellChanged(sender, e)
        End If

    End Sub

#End Region

#Region " クリア・追加・削除ボタン "

    Private Sub btnクリア_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnクリア.Click

        ' ClearAll only clears the details, leaving the key boxes enabled so the next save
        ' inserts.
        ClearAll()
        txtMondai_bangou.Select()
        txtMondai_bangou.SelectAll()

    End Sub

    Private Sub btn新規追加_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn新規追加.Click

        ClearDetail()
        ' This replaces the "0 / 0" written by ClearDetail; the grid's current row is unchanged,
        ' but the enabled key boxes make the next save an INSERT.
        lblDataCount.Text = "新規追加"

        'タブコントロールの2ページを開いて、問題番号にフォーカスをセット
        TabControl1.SelectedIndex = 1
        txtMondai_bangou.Select()
        txtMondai_bangou.SelectAll()

    End Sub

    Private Sub btn削除_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn削除.Click

        '行が選択されていない場合
        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        ' The row is captured before the prompt, and the key values and the local removal both use
        ' this same row.
        Dim dvRow As DataRowView = BindingContext(dsnayutadb1, "tbl_seiseki").Current
        Dim objDBAccess As DataBaseAccess

        '「いいえ」をクリックされた場合は中止
        If MsgBox("このデータをデータベースから削除してもよろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "データの削除") = vbNo Then Exit Sub

        Cursor = Cursors.WaitCursor
        StatusBar1.Panels(0).Text = "削除中です。しばらくお待ち下さい..."

        Dim strSQL As String = ""

        objDBAccess = New DataBaseAccess(mdlPelvatec.strConnectionString)

        Try
            ' Opening inside the Try lets a failed connection reach the Catch, where no
            ' transaction exists yet.
            objDBAccess.Connection.Open()
            objDBAccess.Command.Transaction = objDBAccess.Connection.BeginTransaction()

            '━━━━━━━━━━━━━━━━ データの削除 ━━━━━━━━━━━━━━━━

            strSQL = ""
            strSQL += "DELETE FROM tbl_seiseki"
            strSQL += " WHERE contents_code = @contents_code"
            strSQL += "   AND seqno         = @seqno"
            strSQL += "   AND mondai_bangou = @mondai_bangou"
            strSQL += "   AND user_code     = @user_code"

            objDBAccess.Command.CommandText = strSQL
            ' Clearing guards against parameters left on the shared command object.
            objDBAccess.Command.Parameters.Clear()

            ' The question number and user come from dvRow, the row removed below, not from the
            ' detail boxes, which 新規追加 clears and the user may type into.
            objDBAccess.Command.Parameters.Add("@contents_code", NpgsqlDbType.Varchar).Value = txtContents_code.Text
            ' contents_code and seqno come from the header boxes untrimmed, while the load
            ' filtered on trimmed values.
            objDBAccess.Command.Parameters.Add("@seqno", NpgsqlDbType.Unknown).Value = txtSeqno.Text
            objDBAccess.Command.Parameters.Add("@mondai_bangou", NpgsqlDbType.Unknown).Value = dvRow.Item("mondai_bangou")
            objDBAccess.Command.Parameters.Add("@user_code", NpgsqlDbType.Varchar).Value = dvRow.Item("user_code")

            objDBAccess.Command.ExecuteNonQuery()

            objDBAccess.Command.Transaction.Commit()
            ' Removing the row locally after the commit keeps the grid in step without reloading.
            GridRemove(grdResult, dsnayutadb1, "tbl_seiseki", dvRow.Row)

        Catch ex As Exception

            ' The rollback is skipped when the failure came before BeginTransaction, when
            ' Transaction is still Nothing.
            If Not objDBAccess.Command.Transaction Is Nothing Then objDBAccess.Command.Transaction.Rollback()

            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" & vbCrLf & vbCrLf & Err.Number & ":" & Err.Description, _
                    MsgBoxStyle.Exclamation, "エラー発生")

        Finally

            ' The connection is closed on success and on failure alike.
            objDBAccess.Close()

        End Try

        ' After removal the binding points at another row, or at none, and the details follow it;
        ' this also runs after a failed delete.
        Call grdResult_CurrentCellChanged(sender, e)

        StatusBar1.Panels(0).Text = ""
        Cursor = Cursors.Default

    End Sub

#End Region

#Region " 選択ボタン "

    Private Sub btn選択_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn選択.Click

        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        '行が選択されている場合は2ページ目をアクティブにする
        TabControl1.SelectedIndex = 1

    End Sub

#End Region

#Region " エクスポート・インポートボタン "

    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click

        '出力クラスのインスタンス生成
        Dim ocf As New ClassOutputFile()

        ' The export writes from the in-memory tbl_seiseki table, so it covers the rows loaded for
        ' this contents_code and seqno.
        Call ocf.OutputFile(Me, dsnayutadb1.tbl_seiseki, "tbl_seiseki", StatusBar1, "all")

    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

        'インポートクラスのインスタンス生成
        Dim imf As New ClassImportFile()

        ' The four column names passed here are the same four columns that form the key in the
        ' delete, duplicate check and update.
        GridUpdate(grdResult, dsnayutadb1, "tbl_seiseki", Sub() imf.ImportFile( _
                Me, _
                dsnayutadb1.tbl_seiseki, _
                "tbl_seiseki", _
                StatusBar1, _
                "contents_code", _
                "seqno", _
                "mondai_bangou", _
                "user_code", _
                "", _
                "all"))

        ' The form is reloaded from the database after import, so the grid shows the stored rows
        ' rather than what import left in memory.
        Call frmSeiseki2_Load(sender, e)

    End Sub

#End Region

#Region " 戻るボタン "

    Private Sub btn戻る_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn戻る.Click

        Cursor = Cursors.WaitCursor

        ' Closing the form runs inside the wait cursor, which is reset afterwards.
        Me.Close()

        Cursor = Cursors.Default

    End Sub

#End Region

#Region " ユーザ検索ボタン "

    Private Sub btnUser_kensaku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUser_kensaku.Click

        Dim frmUserKensaku As New frmUserKensaku()

        If frmUserKensaku.ShowDialog(Me) = DialogResult.OK Then

            ' The search dialog's grid is read by position: column 0 of the selected row gives the
            ' code and column 1 the name.
            txtUser_code.Text = Trim(frmUserKensaku.grdResult(frmUserKensaku.grdResult.CurrentRowIndex, 0))
            txtUser_name.Text = Trim(frmUserKensaku.grdResult(frmUserKensaku.grdResult.CurrentRowIndex, 1))

            txtUser_code.Select()
            txtUser_code.SelectAll()

        End If

    End Sub

#End Region

#Region " ユーザコード LostFocusイベント"

    '*****************************************************
    '  機能： ユーザコードフィールドの LostFocusイベント
    '
    '  　フォーカスの移動時に、入力されたユーザコードから
    '   ユーザ名を取得して表示する
    '
    '  引数：sender As System.Object, e As System.EventArgs
    '
    '  備考：
    '*****************************************************

    Private Sub txtUser_code_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUser_code.LostFocus

        ' The name is fetched again whenever focus leaves the code box, so a typed code shows its
        ' name before saving.
        txtUser_name.Text = mdlPelvatec.GetUser_name(txtUser_code.Text)

    End Sub

#End Region

#End Region

#Region " バリデーション "

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which shows a message, focuses
    ''' the box and sets an error icon. A value such as "12a" fails the numeric check, while "1.5"
    ''' passes IsNumeric.
    ''' </summary>
    Private Sub btn登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn登録.Click

        Dim objDBAccess As DataBaseAccess
        Dim strSQL As String = ""
        Dim strNowDateTime As String

        'エラープロバイダの設定をクリア
        mdlPelvatec.ClearErrorProvider(ErrorProvider1, Me.TabPage2.Controls)

#Region " バリデーション "

        '1.問題番号の必須チェック
        If txtMondai_bangou.Text = "" Then
            MsgBox("問題番号を入力して下さい。", MsgBoxStyle.Critical, "問題番号未入力")
            txtMondai_bangou.Select()
            ErrorProvider1.SetError(txtMondai_bangou, "問題番号を入力して下さい。")
            Exit Sub
        End If

        '2.問題番号の数字チェック
        If IsNumeric(txtMondai_bangou.Text) = False Then
            MsgBox("問題番号は数値で入力して下さい。", MsgBoxStyle.Critical, "問題番号入力エラー")
            txtMondai_bangou.Select()
            txtMondai_bangou.SelectAll()
            ErrorProvider1.SetError(txtMondai_bangou, "問題番号は数値で入力して下さい。")
            Exit Sub
        End If

        '3.ユーザコードの必須チェック
        If txtUser_code.Text = "" Then
            MsgBox("ユーザコードを入力して下さい。", MsgBoxStyle.Critical, "ユーザコード未入力")
            txtUser_code.Select()
            ErrorProvider1.SetError(txtUser_code, "ユーザコードを入力して下さい。")
            Exit Sub
        End If

        '4.ユーザコードのＤＢ整合性チェック
        If Not mdlPelvatec.IsExistTable("tbl_user", "user_name", "user_code", txtUser_code.Text, "", "", "", "", "", "", "", "", "") Then
            MsgBox("入力されたユーザコードはＤＢに登録されていません。", MsgBoxStyle.Critical, "ＤＢ未登録")
            txtUser_code.Select()
            txtUser_code.SelectAll()
            ErrorProvider1.SetError(txtUser_code, "入力されたユーザコードはＤＢに登録されていません。")
            Exit Sub
        End If

        '5.回数の必須チェック
        If txtKaisu.Text = "" Then
            MsgBox("回数を入力して下さい。", MsgBoxStyle.Critical, "回数未入力")
            txtKaisu.Select()
            ErrorProvider1.SetError(txtKaisu, "回数を入力して下さい。")
            Exit Sub
        End If

        '6.回数の数字チェック
        If IsNumeric(txtKaisu.Text) = False Then
            MsgBox("回数は数値で入力して下さい。", MsgBoxStyle.Critical, "回数入力エラー")
            txtKaisu.Select()
            txtKaisu.SelectAll()
            ErrorProvider1.SetError(txtKaisu, "回数は数値で入力して下さい。")
            Exit Sub
        End If

        '7.点数の必須チェック
        If txtTensu.Text = "" Then
            MsgBox("点数を入力して下さい。", MsgBoxStyle.Critical, "点数未入力")
            txtTensu.Select()
            ErrorProvider1.SetError(txtTensu, "点数を入力して下さい。")
            Exit Sub
        End If

        '8.点数の数字チェック
        If IsNumeric(txtTensu.Text) = False Then
            MsgBox("点数は数値で入力して下さい。", MsgBoxStyle.Critical, "点数入力エラー")
            txtTensu.Select()
            txtTensu.SelectAll()
            ErrorProvider1.SetError(txtTensu, "点数は数値で入力して下さい。")
            Exit Sub
        End If

        '9.主キーの重複チェック
        If txtMondai_bangou.Enabled = True Then
            'テキストボックスが使用可能な場合は新規追加のはず
            If mdlPelvatec.IsExistTable("tbl_seiseki", "contents_code", "contents_code", txtContents_code.Text, _
                                                "seqno", txtSeqno.Text, _
                                                "mondai_bangou", txtMondai_bangou.Text, _
                                                "user_code", txtUser_code.Text, _
                                                "", "", "") = True Then
                MsgBox("入力されたレコードは既に登録されています。", _
                            MsgBoxStyle.Critical, "ＤＢ登録済")
                txtMondai_bangou.Select()
                txtMondai_bangou.SelectAll()
                ErrorProvider1.SetError(txtMondai_bangou, "入力されたレコードは既に登録されています。")
                Exit Sub
            End If
        End If

#End Region

        Me.Cursor = Cursors.WaitCursor
        StatusBar1.Panels.Item(0).Text = "登録処理中です。しばらくお待ち下さい..."

        objDBAccess = New DataBaseAccess(mdlPelvatec.strConnectionString)

        Try

            ' On insert the same stamp goes into both the registration and update columns. HH is
            ' the 24-hour clock, so a time of 14:05:09.123 is written as 14:05:09.123.
            strNowDateTime = Format(Now(), "yyyy/MM/dd HH:mm:ss.fff")

            objDBAccess.Connection.Open()
            objDBAccess.Command.Transaction = objDBAccess.Connection.BeginTransaction()

            ' The enabled key box is the only signal for insert versus update, so any path that
            ' enables it, such as ClearDetail, switches the next save to INSERT.
            If txtMondai_bangou.Enabled = True Then

#Region " データの追加 "

                strSQL = ""
                strSQL += "INSERT INTO tbl_seiseki "
                strSQL += "("
                strSQL += " contents_code,"
                strSQL += " seqno,"
                strSQL += " mondai_bangou,"
                strSQL += " user_code,"
                strSQL += " kaisu,"
                strSQL += " tensu,"
                strSQL += " touroku_nichiji,"
                strSQL += " tourokusya_code,"
                strSQL += " tourokusya_name,"
                strSQL += " koushin_nichiji,"
                strSQL += " koushinsya_code,"
                strSQL += " koushinsya_name"
                strSQL += ") "
                strSQL += "VALUES("
                strSQL += " @contents_code,"
                strSQL += " @seqno,"
                strSQL += " @mondai_bangou,"
                strSQL += " @user_code,"
                strSQL += " @kaisu,"
                strSQL += " @tensu,"
                ' @WriteDateTime appears twice, so one parameter fills both the registration and
                ' the update timestamp.
                strSQL += " @WriteDateTime,"
                strSQL += " @tourokusya_code,"
                strSQL += " @tourokusya_name,"
                strSQL += " @WriteDateTime,"
                strSQL += " @koushinsya_code,"
                strSQL += " @koushinsya_name"
                strSQL += ")"

                objDBAccess.Command.CommandText = strSQL

                objDBAccess.Command.Parameters.Clear()

                objDBAccess.Command.Parameters.Add("@contents_code", NpgsqlDbType.Varchar).Value = txtContents_code.Text
                objDBAccess.Command.Parameters.Add("@seqno", NpgsqlDbType.Unknown).Value = txtSeqno.Text
                objDBAccess.Command.Parameters.Add("@mondai_bangou", NpgsqlDbType.Unknown).Value = txtMondai_bangou.Text
                objDBAccess.Command.Parameters.Add("@user_code", NpgsqlDbType.Varchar).Value = txtUser_code.Text
                objDBAccess.Command.Parameters.Add("@kaisu", NpgsqlDbType.Unknown).Value = txtKaisu.Text
                objDBAccess.Command.Parameters.Add("@tensu", NpgsqlDbType.Unknown).Value = txtTensu.Text
                objDBAccess.Command.Parameters.Add("@WriteDateTime", NpgsqlDbType.Varchar).Value = strNowDateTime
                ' The registrant and updater code and name columns are always written as empty
                ' strings.
                objDBAccess.Command.Parameters.Add("@tourokusya_code", NpgsqlDbType.Varchar).Value = ""
                objDBAccess.Command.Parameters.Add("@tourokusya_name", NpgsqlDbType.Varchar).Value = ""
                objDBAccess.Command.Parameters.Add("@koushinsya_code", NpgsqlDbType.Varchar).Value = ""
                objDBAccess.Command.Parameters.Add("@koushinsya_name", NpgsqlDbType.Varchar).Value = ""

                objDBAccess.Command.ExecuteNonQuery()

                'データテーブルに行を追加
                Dim drMyRow As dsNayutadb.tbl_seisekiRow = dsnayutadb1.tbl_seiseki.NewRow()

                drMyRow.contents_code = txtContents_code.Text
                drMyRow.seqno = txtSeqno.Text
                drMyRow.mondai_bangou = txtMondai_bangou.Text
                drMyRow.user_code = txtUser_code.Text
                drMyRow.kaisu = txtKaisu.Text
                drMyRow.tensu = txtTensu.Text
                drMyRow.touroku_nichiji = strNowDateTime
                drMyRow.tourokusya_code = ""
                drMyRow.tourokusya_name = ""
                drMyRow.koushin_nichiji = strNowDateTime
                drMyRow.koushinsya_code = ""
                drMyRow.koushinsya_name = ""

                GridUpdate(grdResult, dsnayutadb1, "tbl_seiseki", Sub() dsnayutadb1.tbl_seiseki.Rows.Add(drMyRow))

                txtTouroku_Nichiji.Text = strNowDateTime
                txtTourokusya_code.Text = ""
                txtTourokusya_name.Text = ""
                txtKoushin_nichiji.Text = strNowDateTime
                txtKoushinsya_code.Text = ""
                txtKoushinsya_name.Text = ""

                '追加した行を選択状態にする
                Dim intRecord As Integer
                ' The new row is located by comparing grid columns 0 to 3 with the four key
                ' values, so the grid's column order must stay contents_code, seqno,
                ' mondai_bangou, user_code. If no row matches, the current row stays where it was.
                For intRecord = 0 To dsnayutadb1.tbl_seiseki.Count - 1
                    If grdResult.Item(intRecord, 0) = txtContents_code.Text And _
                       grdResult.Item(intRecord, 1) = txtSeqno.Text And _
                       grdResult.Item(intRecord, 2) = txtMondai_bangou.Text And _
                       grdResult.Item(intRecord, 3) = txtUser_code.Text Then
                        grdResult.CurrentRowIndex = intRecord
                        Exit For
                    End If
                Next

#End Region

            Else

#Region "データの更新 "

                strSQL = ""
                strSQL += "UPDATE tbl_seiseki"
                ' The key columns are set to the same values the WHERE matches, since in update
                ' mode the key boxes are locked to the shown row.
                strSQL += " SET contents_code   = @contents_code,"
                strSQL += "     seqno           = @seqno,"
                strSQL += "     mondai_bangou   = @mondai_bangou,"
                strSQL += "     user_code       = @user_code,"
                strSQL += "     kaisu           = @kaisu,"
                strSQL += "     tensu           = @tensu,"
                strSQL += "     touroku_nichiji = @touroku_Nichiji,"
                strSQL += "     tourokusya_code = @tourokusya_code,"
                strSQL += "     tourokusya_name = @tourokusya_name,"
                strSQL += "     koushin_nichiji = @WriteDateTime,"
                strSQL += "     koushinsya_code = @koushinsya_code,"
                strSQL += "     koushinsya_name = @koushinsya_name"

                strSQL += " WHERE contents_code = @contents_code"
                strSQL += "   AND seqno         = @seqno"
                strSQL += "   AND mondai_bangou = @mondai_bangou"
                strSQL += "   AND user_code     = @user_code"

                objDBAccess.Command.CommandText = strSQL

                objDBAccess.Command.Parameters.Clear()

                objDBAccess.Command.Parameters.Add("@contents_code", NpgsqlDbType.Varchar).Value = txtContents_code.Text
                objDBAccess.Command.Parameters.Add("@seqno", NpgsqlDbType.Unknown).Value = txtSeqno.Text
                objDBAccess.Command.Parameters.Add("@mondai_bangou", NpgsqlDbType.Unknown).Value = txtMondai_bangou.Text
                objDBAccess.Command.Parameters.Add("@user_code", NpgsqlDbType.Varchar).Value = txtUser_code.Text
                objDBAccess.Command.Parameters.Add("@kaisu", NpgsqlDbType.Unknown).Value = txtKaisu.Text
                objDBAccess.Command.Parameters.Add("@tensu", NpgsqlDbType.Unknown).Value = txtTensu.Text
                ' The registration stamp and registrant come back from the detail boxes, so an
                ' update keeps them and only the update columns get the new time.
                objDBAccess.Command.Parameters.Add("@touroku_Nichiji", NpgsqlDbType.Varchar).Value = txtTouroku_Nichiji.Text
                objDBAccess.Command.Parameters.Add("@tourokusya_code", NpgsqlDbType.Varchar).Value = txtTourokusya_code.Text
                objDBAccess.Command.Parameters.Add("@tourokusya_name", NpgsqlDbType.Varchar).Value = txtTourokusya_name.Text
                objDBAccess.Command.Parameters.Add("@WriteDateTime", NpgsqlDbType.Varchar).Value = strNowDateTime
                objDBAccess.Command.Parameters.Add("@koushinsya_code", NpgsqlDbType.Varchar).Value = ""
                objDBAccess.Command.Parameters.Add("@koushinsya_name", NpgsqlDbType.Varchar).Value = ""

                objDBAccess.Command.ExecuteNonQuery()

                'データセットの選択中の行も更新し、反映させる
                Dim drMyRow As DataRowView = BindingContext(dsnayutadb1, "tbl_seiseki").Current
                drMyRow.Item("contents_code") = txtContents_code.Text
                drMyRow.Item("seqno") = txtSeqno.Text
                drMyRow.Item("mondai_bangou") = txtMondai_bangou.Text
                drMyRow.Item("user_code") = txtUser_code.Text
                drMyRow.Item("kaisu") = txtKaisu.Text
                drMyRow.Item("tensu") = txtTensu.Text
                drMyRow.Item("touroku_nichiji") = txtTouroku_Nichiji.Text
                drMyRow.Item("tourokusya_code") = txtTourokusya_code.Text
                drMyRow.Item("tourokusya_name") = txtTourokusya_name.Text
                drMyRow.Item("koushin_nichiji") = strNowDateTime
                drMyRow.Item("koushinsya_code") = ""
                drMyRow.Item("koushinsya_name") = ""

                txtKoushin_nichiji.Text = strNowDateTime
                txtKoushinsya_code.Text = ""
                txtKoushinsya_name.Text = ""

#End Region

            End If

            objDBAccess.Command.Transaction.Commit()
            '☆更新後に既存データとして扱うために、主キーを使用不能にする
            txtMondai_bangou.Enabled = False
            txtUser_code.Enabled = False

        Catch ex As Exception

            If Not objDBAccess.Command.Transaction Is Nothing Then objDBAccess.Command.Transaction.Rollback()

            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" & vbCrLf & vbCrLf & Err.Number & ":" & Err.Description, _
                    MsgBoxStyle.Exclamation, "エラー発生")

            ' The typed details stay on screen, not reloaded from the current grid row.
            StatusBar1.Panels.Item(0).Text = ""
            Me.Cursor = Cursors.Default
            Exit Sub

        Finally

            objDBAccess.Close()

        End Try

        ' After an insert this shows the newly selected row and after an update the edited one,
        ' resetting the counter too.
        Call grdResult_CurrentCellChanged(sender, e)

        StatusBar1.Panels.Item(0).Text = ""
        Me.Cursor = Cursors.Default

    End Sub

#End Region

#Region "コントロール初期化"

    '*****************************************************
    '  機能：フォームクリア時に実行されるメソッド
    '
    '  引数：なし
    '
    '  備考：
    '*****************************************************
    Private Sub ClearAll()

        '成績情報をクリア
        ClearDetail()

    End Sub

    ''' <summary>
    ''' Puts the detail tab in add mode: error icons removed, counter "0 / 0", key boxes enabled and
    ''' all detail boxes empty.
    ''' </summary>
    Private Sub ClearDetail()

        'エラープロバイダの設定をクリア
        mdlPelvatec.ClearErrorProvider(ErrorProvider1, Me.TabPage2.Controls)

        lblDataCount.Text = "0 / 0"

        txtMondai_bangou.Enabled = True
        txtUser_code.Enabled = True

        txtMondai_bangou.Text = ""
        txtUser_code.Text = ""
        txtUser_name.Text = ""
        txtKaisu.Text = ""
        txtTensu.Text = ""
        txtTouroku_Nichiji.Text = ""
        txtTourokusya_code.Text = ""
        txtTourokusya_name.Text = ""
        txtKoushin_nichiji.Text = ""
        txtKoushinsya_code.Text = ""
        txtKoushinsya_name.Text = ""

    End Sub

#End Region

#Region " ボタンのマウスイベント "

    ''' <summary>
    ''' Focus on any listed button or box shows its tooltip text in the first status panel.
    ''' </summary>
    Private Sub ShowMessage(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        btnクリア.GotFocus, _
        btn削除.GotFocus, _
        btn新規追加.GotFocus, _
        btn選択.GotFocus, _
        btn戻る.GotFocus, btn登録.GotFocus, btnMovePrev.GotFocus, btnMoveFirst.GotFocus, btnMoveNext.GotFocus, btnMoveLast.GotFocus, btnOutput.GotFocus, btnImport.GotFocus, btnUser_kensaku.GotFocus, txtMondai_bangou.GotFocus, txtKaisu.GotFocus, txtTensu.GotFocus, txtUser_code.GotFocus

        StatusBar1.Panels.Item(0).Text = ToolTip1.GetToolTip(sender)

    End Sub

    Private Sub ClearMessage(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        btnクリア.Leave, btn削除.Leave, btn新規追加.Leave, btn選択.Leave, _
        btn戻る.Leave, btn登録.Leave, btnMovePrev.Leave, btnMoveFirst.Leave, btnMoveNext.Leave, btnMoveLast.Leave, btnOutput.Leave, btnImport.Leave, btnUser_kensaku.Leave, txtMondai_bangou.Leave, txtKaisu.Leave, txtTensu.Leave, txtUser_code.Leave

        ' The late-bound Text call trims the value of whichever control is leaving, so leading and
        ' trailing spaces typed into the boxes are removed before a save.
        sender.text = Trim(sender.text)
        StatusBar1.Panels.Item(0).Text = ""

    End Sub

    Private Sub ButtonMouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        btnクリア.MouseHover, _
        btn削除.MouseHover, _
        btn新規追加.MouseHover, _
        btn選択.MouseHover, _
        btn戻る.MouseHover, btn登録.MouseHover, btnUser_kensaku.MouseHover, btnMovePrev.MouseHover, btnMoveFirst.MouseHover, btnMoveNext.MouseHover, btnMoveLast.MouseHover, btnOutput.MouseHover, btnImport.MouseHover

        ' Hover turns the button Moccasin and shows its tooltip; ButtonMouseLeave sets LightCyan
        ' and clears the status panel.
        sender.BackColor = Color.Moccasin
        StatusBar1.Panels.Item(0).Text = ToolTip1.GetToolTip(sender)

    End Sub

    Private Sub ButtonMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        btnクリア.MouseLeave, _
        btn削除.MouseLeave, _
        btn新規追加.MouseLeave, _
        btn選択.MouseLeave, _
        btn戻る.MouseLeave, btn登録.MouseLeave, btnUser_kensaku.MouseLeave, btnMovePrev.MouseLeave, btnMoveFirst.MouseLeave, btnMoveNext.MouseLeave, btnMoveLast.MouseLeave, btnOutput.MouseLeave, btnImport.MouseLeave

        sender.BackColor = Color.LightCyan
        StatusBar1.Panels.Item(0).Text = ""

    End Sub

#End Region

#End Region

End Class
