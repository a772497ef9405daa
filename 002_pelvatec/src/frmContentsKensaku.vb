''' <summary>
''' Looks up content header records by a code prefix and a name fragment, lists them in a grid, and
''' closes with an OK result when the user picks a row. The search button builds a parameterized
''' query and fills the table tbl_contents_header of DsNayutadb1, which the grid shows. The move
''' buttons change the grid's current row, and each change of current cell rewrites the "position /
''' count" label from the form's BindingContext for that table. Panel 0 of the status bar holds help
''' text from the tooltips or a busy message, and panel 1 holds a clock that the timer refreshes.
''' </summary>
Public Class frmContentsKensaku

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    '##############################################################################
    '#
    '#　機能　　：　タイマーイベント
    '#
    '#　機能説明：　現在時刻を表示
    '#
    '#  備考　　：　1秒ごとにイベント発生
    '#
    '##############################################################################

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The DateTime is turned into text implicitly, in the current culture's default date and
        ' time format.
        StatusBar1.Panels(1).Text = DateTime.Now

    End Sub

    '##############################################################################
    '#
    '#　機能　　：　検索処理
    '#
    '#　機能説明：　検索条件とマッチしたデータを表示する
    '#　　　　　　　エラーが発生した場合、メッセージを表示する
    '#
    '#  備考　　：　
    '#
    '##############################################################################

    Private Sub btn検索_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn検索.Click

        ' The wait cursor and busy message are reset further down whether the query succeeds or
        ' fails, because the Catch handles any exception raised here.
        Cursor.Current = Cursors.WaitCursor
        StatusBar1.Panels(0).Text = "検索中です。しばらくお待ち下さい..."

        ' Old results are removed first so that the fill adds only the rows that match the current
        ' criteria.
        DsNayutadb1.tbl_contents_header.Clear()

        Dim strSql As String, strWhereSql As String
        Dim acsDataAccess As DataBaseAccess
        strSql = "SELECT * FROM tbl_contents_header"
        strWhereSql = ""

        acsDataAccess = New DataBaseAccess(strConnectionString)

        ' The code box is a prefix match, so "AB" is sent as "AB%". Each parameter is added only
        ' when its condition is added to the text, which keeps every placeholder paired with a
        ' value.
        If Trim(txtKensaku1.Text) <> "" Then
            strWhereSql = " AND contents_code LIKE @contents_code"
            acsDataAccess.DataAdapter.SelectCommand.Parameters.Add _
                ("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Trim(txtKensaku1.Text) & "%"
        End If

        ' The name box matches anywhere in the name, so "x" is sent as "%x%".
        If Trim(txtKensaku2.Text) <> "" Then
            strWhereSql &= " AND contents_name LIKE @contents_name"
            acsDataAccess.DataAdapter.SelectCommand.Parameters.Add _
                ("@contents_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = "%" & Trim(txtKensaku2.Text) & "%"
        End If

        ' Each condition starts with " AND ", which is five characters long, so the five leftmost
        ' characters are removed. For example, " AND contents_code LIKE @contents_code" becomes
        ' "contents_code LIKE @contents_code". With both boxes blank there is no WHERE clause, and
        ' every row is returned.
        If strWhereSql <> "" Then strSql &= " WHERE " & Microsoft.VisualBasic.Right(strWhereSql, Len(strWhereSql) - 5)

        strSql &= " ORDER BY contents_code ASC"

        Try
            ' The command text has to be set before the fill, which is passed as a delegate to
            ' GridUpdate along with the grid, the dataset and the table name.
            acsDataAccess.DataAdapter.SelectCommand.CommandText = strSql
            GridUpdate(grdResult, DsNayutadb1, "tbl_contents_header", Sub() acsDataAccess.DataAdapter.Fill(DsNayutadb1, "tbl_contents_header"))
        Catch ex As Exception
            ' Inside a Catch, the VB Err object carries the number and description of the caught
            ' exception.
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" & vbCrLf & vbCrLf & _
                Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー発生")
        End Try

        StatusBar1.Panels(0).Text = ""
        Cursor.Current = Cursors.Default
        ' Position counts from zero, so one is added. The first of 1234 rows shows "1 / 1,234". An
        ' empty result has Position -1 and Count 0, so it shows "0 / 0".
        lblDataCount.Text = FormatNumber(BindingContext(DsNayutadb1, "tbl_contents_header").Position + 1, 0, TriState.True, TriState.True, TriState.True) & " / " & _
            FormatNumber(BindingContext(DsNayutadb1, "tbl_contents_header").Count, 0, TriState.True, TriState.True, TriState.True)

    End Sub

    '##############################################################################
    '#
    '#　機能　　：　データ移動処理
    '#
    '#　機能説明：　データグリッドに表示されている一番上の行にデータを移動する
    '#
    '#  備考　　：　
    '#
    '##############################################################################

    Private Sub btnMoveFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveFirst.Click

        'データがない場合はカーソル移動しない
        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        ' Setting CurrentRowIndex to the value it already has does not change the current cell. At
        ' the top row the handler is called directly so that the label is still refreshed.
        If grdResult.CurrentRowIndex > 0 Then
            grdResult.CurrentRowIndex = 0
        Else
            '既に先頭行の場合、強制的にデータの位置更新を行う
            grdResult_CurrentCellChanged(sender, e)
        End If

    End Sub

    '##############################################################################
    '#
    '#　機能　　：　データ移動処理
    '#
    '#　機能説明：　データグリッドに表示されている一つ上の行にデータを移動する
    '#
    '#  備考　　：　
    '#
    '##############################################################################

    Private Sub btnMovePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMovePrev.Click

        'データがない場合はカーソル移動しない
        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        ' Row 0 has no row above it, so only the label is refreshed.
        If grdResult.CurrentRowIndex > 0 Then
            grdResult.CurrentRowIndex -= 1
        Else
            '既に先頭行の場合、強制的にデータの位置更新を行う
            grdResult_CurrentCellChanged(sender, e)
        End If

    End Sub

    '##############################################################################
    '#
    '#　機能　　：　データ移動処理
    '#
    '#　機能説明：　データグリッドに表示されている一つ下の行にデータを移動する
    '#
    '#  備考　　：　
    '#
    '##############################################################################

    Private Sub btnMoveNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveNext.Click

        'データがない場合はカーソル移動しない
        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        ' The last index is Count minus one: with 5 rows, index 4 is the last row, and the cursor
        ' stops there. The count comes from the table's rows rather than from the grid.
        If grdResult.CurrentRowIndex < DsNayutadb1.tbl_contents_header.Count - 1 Then
            grdResult.CurrentRowIndex += 1
        Else
            '既に最終行の場合、強制的にデータの位置更新を行う
            grdResult_CurrentCellChanged(sender, e)
        End If

    End Sub

    '##############################################################################
    '#
    '#　機能　　：　データ移動処理
    '#
    '#　機能説明：　データグリッドに表示されている一番下の行にデータを移動する
    '#
    '#  備考　　：　
    '#
    '##############################################################################

    Private Sub btnMoveLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveLast.Click

        'データがない場合はカーソル移動しない
        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        ' A jump to the last row happens from any row except the last one itself, where only the
        ' label is refreshed.
        If grdResult.CurrentRowIndex <> DsNayutadb1.tbl_contents_header.Count - 1 Then
            grdResult.CurrentRowIndex = DsNayutadb1.tbl_contents_header.Count - 1
        Else
            '既に最終行の場合、強制的にデータの位置更新を行う
            grdResult_CurrentCellChanged(sender, e)
        End If

    End Sub

    '##############################################################################
    '#
    '#　機能　　：　クリアボタンクリック（クリアボタン）
    '#
    '#　機能説明：　画面上の入力項目をクリアする
    '#
    '#  備考　　：　
    '#
    '##############################################################################

    Private Sub btnクリア_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnクリア.Click

        ' The search boxes are emptied, and Clear then removes the rows of every table in the
        ' dataset, not just the search table.
        txtKensaku1.Text = ""
        txtKensaku2.Text = ""
        DsNayutadb1.Clear()

        ' The label is set directly to the empty-result text, matching what the search would show
        ' for no rows.
        lblDataCount.Text = "0 / 0"
        ' Focus goes back to the code box, which also shows its help text through ShowMessage.
        txtKensaku1.Select()

    End Sub

    '##############################################################################
    '#
    '#　機能　　：　データグリッドカーソル移動イベント
    '#
    '#　機能説明：　データグリッドのカーソルが移動した時に件数表示を更新する
    '#
    '#  備考　　：　
    '#
    '##############################################################################

    Private Sub grdResult_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdResult.CurrentCellChanged

        ' This is the same position and count formula as after a search, and the move buttons call
        ' it when the row does not change.
        lblDataCount.Text = FormatNumber(BindingContext(DsNayutadb1, "tbl_contents_header").Position + 1, 0, TriState.True, TriState.True, TriState.True) & " / " &
            FormatNumber(BindingContext(DsNayutadb1, "tbl_contents_header").Count, 0, TriState.True, TriState.True, TriState.True)
    End Sub

    '##############################################################################
    '#
    '#　機能　　：　データグリッドダブルクリックイベント
    '#
    '#　機能説明：　選択されたデータを戻して、他の画面へ処理遷移
    '#
    '#  備考　　：　
    '#
    '##############################################################################

    Private Sub grdResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdResult.DoubleClick
        ' A double-click follows the same path as the select button, including its check for an
        ' empty grid.
        btn選択_Click(sender, e)
    End Sub

    '##############################################################################
    '#
    '#　機能　　：　キャンセルボタンクリック（キャンセルボタン）
    '#
    '#　機能説明：　何もせず、他の画面へ処理遷移
    '#
    '#  備考　　：　
    '#
    '##############################################################################

    Private Sub btnキャンセル_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnキャンセル.Click

        ' The form closes without setting DialogResult to OK here, which is how a cancel differs
        ' from a selection.
        Me.Cursor = Cursors.WaitCursor
        Me.Close()
        Me.Cursor = Cursors.Default

    End Sub

    '##############################################################################
    '#
    '#　機能　　：　選択ボタンクリック（選択ボタン）
    '#
    '#　機能説明：　選択されたデータを戻して、他の画面へ処理遷移
    '#
    '#  備考　　：　
    '#
    '##############################################################################

    Private Sub btn選択_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn選択.Click

        ' With no current row there is nothing to return, so the dialog stays open.
        If grdResult.CurrentRowIndex < 0 Then Return

        ' Setting the result to OK tells the caller that a row was chosen. The chosen row stays as
        ' the current position of the dataset that the grid shows.
        DialogResult = DialogResult.OK
        Close()

    End Sub

    '##############################################################################
    '#
    '#　機能　　：　コントロールGotFocusイベント処理
    '#
    '#　機能説明：　対象コントロールにフォーカスが当たった時に説明メッセージを
    '#　　　　　　　表示する。
    '#
    '#  備考　　：　
    '#
    '##############################################################################

    Private Sub ShowMessage(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnMoveFirst.GotFocus, btnMovePrev.GotFocus, btnMoveNext.GotFocus, _
                btnMoveLast.GotFocus, btn選択.GotFocus, btnクリア.GotFocus, btnキャンセル.GotFocus, _
                btn検索.GotFocus, txtKensaku1.GotFocus, txtKensaku2.GotFocus

        ' The tooltip text of the control that received focus becomes the help line in panel 0.
        StatusBar1.Panels(0).Text = ToolTip1.GetToolTip(sender)

    End Sub

    '##############################################################################
    '#
    '#　機能　　：　コントロールLeaveイベント処理
    '#
    '#　機能説明：　対象コントロールを抜けた時にメッセージをクリアする。
    '#
    '#  備考　　：　
    '#
    '##############################################################################

    Private Sub ClearMessage(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnMoveFirst.Leave, btnMovePrev.Leave, btnMoveNext.Leave, _
                btnMoveLast.Leave, btn選択.Leave, btnクリア.Leave, btnキャンセル.Leave, _
                btn検索.Leave, txtKensaku1.Leave, txtKensaku2.Leave

        ' Text is reached through late binding, so one handler serves both buttons and text boxes.
        ' For the search boxes this trims leading and trailing spaces when focus leaves, so the
        ' values match what the search trims.
        sender.text = Trim(sender.text)
        StatusBar1.Panels(0).Text = ""

    End Sub

    '##############################################################################
    '#
    '#　機能　　：　ボタンMouseHoverイベント処理
    '#
    '#　機能説明：　対象ボタンマウスホバー時に説明メッセージを表示する。
    '#
    '#  備考　　：　
    '#
    '##############################################################################

    Private Sub ButtonMouseHover(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnMoveFirst.MouseHover, btnMovePrev.MouseHover, btnMoveNext.MouseHover, _
                btnMoveLast.MouseHover, btn選択.MouseHover, btnクリア.MouseHover, _
                btn検索.MouseHover

        ' The hovered button is highlighted and its help text is shown. The cancel button is not
        ' wired to this handler, so it never changes color.
        sender.BackColor = Color.Moccasin
        StatusBar1.Panels(0).Text = ToolTip1.GetToolTip(sender)

    End Sub

    '##############################################################################
    '#
    '#　機能　　：　ボタンMouseLeaveイベント
    '#
    '#　機能説明：　ボタンマウスＯＵＴイベント
    '#
    '#  備考　　：　
    '#
    '##############################################################################

    Private Sub ButtonMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnMoveFirst.MouseLeave, btnMovePrev.MouseLeave, btnMoveNext.MouseLeave, _
                btnMoveLast.MouseLeave, btn選択.MouseLeave, btnクリア.MouseLeave, _
                btn検索.MouseLeave

        ' LightCyan is put back as the button's color after hover, so the highlight from
        ' ButtonMouseHover is undone and panel 0 is cleared.
        sender.BackColor = Color.LightCyan
        StatusBar1.Panels(0).Text = ""

    End Sub


End Class
