' Lists the detail rows of one contents code from tbl_contents_detail in a grid and shows the
' selected row in editable fields. The load handler fills the typed dataset dsnayutadb1 with a
' parameterized PostgreSQL query. The navigation, reorder and delete handlers each end by
' refreshing the fields through grdResult_CurrentCellChanged, so the fields and the position
' counter follow the binding manager's current row. Reordering swaps the contents of two
' neighbouring seqno slots in one transaction and then applies the same swap to the in-memory
' rows. Deleting removes the row and its rows in tbl_question and tbl_shitsumonhyou in one
' transaction before dropping it from the grid, and each database operation uses its own
' DataBaseAccess instance.
Imports Npgsql

Partial Public Class frmContentsEditorDetail
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------
    ' フォームロード時の処理
    '----------------------------------------------------------------------
    Private Sub frmContentsEditorDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only Cursor.Current is set here, unlike Me.Cursor in the other handlers, so the wait
        ' cursor lasts for this synchronous handler and is reset at its end.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        StatusBar1.Panels(0).Text = "検索中です。しばらくお待ち下さい..."

        ' データセットクリア
        dsnayutadb1.tbl_contents_detail.Clear()
        ' 画面を新規状態にする
        ClearDetail()

        ' データベースアクセスクラスインスタンス生成
        Dim da As New DataBaseAccess(strConnectionString)

        Dim strSQL As String = ""
        strSQL &= "SELECT * FROM tbl_contents_detail"
        strSQL &= " WHERE contents_code = @contents_code"
        ' The contents code typed in txtContents_code is trimmed, so surrounding spaces do not
        ' stop it from matching the stored code.
        da.DataAdapter.SelectCommand.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Trim(txtContents_code.Text)

        ' Ordering by seqno makes the grid row index follow display order, which the Up/Down swap
        ' relies on when it treats the next grid row as the next seqno slot.
        strSQL &= " ORDER BY contents_code ASC, seqno ASC"

        ' The fill is passed to GridUpdate as a lambda with the grid and table name, so an
        ' exception raised anywhere in it lands in the Catch below.
        Try
            ' SQl文の設定
            da.DataAdapter.SelectCommand.CommandText = strSQL
            ' データを取得する
            GridUpdate(grdResult, dsnayutadb1, "tbl_contents_detail", Sub() da.DataAdapter.Fill(dsnayutadb1, "tbl_contents_detail"))

        Catch ex As Exception
            ' Err.Number and Err.Description come from the Visual Basic Err object, which is set
            ' from the caught exception; the handler then goes on with whatever the table holds.
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" & vbCrLf & vbCrLf & CStr(Err.Number) & ":" & Err.Description, vbOKOnly + vbExclamation, "エラー発生")
        End Try

        ' The position is reset to the first row after every load; with no rows the binding
        ' manager's position is -1, which grdResult_CurrentCellChanged checks.
        BindingContext.Item(dsnayutadb1, "tbl_contents_detail").Position = 0
        ' Called directly so the detail fields and counter are filled for this position even when
        ' the grid raises no cell-change event.
        grdResult_CurrentCellChanged(sender, e)

        StatusBar1.Panels(0).Text = ""
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    '----------------------------------------------------------------------
    ' タイマー処理(ステータスバーに現在時刻を表示する)
    '----------------------------------------------------------------------
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Now() becomes text through assignment to Text, in the current culture's date and time
        ' format.
        StatusBar1.Panels(1).Text = Now()
    End Sub

    '----------------------------------------------------------------------
    ' 現在選択中の項目（変数）が変わった時の処理
    '----------------------------------------------------------------------
    Private Sub grdResult_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdResult.CurrentCellChanged
        ' 画面を新規状態にする
        ClearDetail()

        ' The counter shows the 1-based position against the row count: position 2 of 10 rows
        ' gives "3 / 10", and with no rows position -1 gives "0 / 0" before the early exit below.
        ' FormatNumber with 0 decimals adds digit grouping, so 1234 shows as "1,234".
        lblDataCount.Text = FormatNumber(BindingContext.Item(dsnayutadb1, "tbl_contents_detail").Position + 1, 0) & " / " & _
        FormatNumber(BindingContext.Item(dsnayutadb1, "tbl_contents_detail").Count, 0)

        ' データがひとつもなかったときは処理を抜ける
        If BindingContext.Item(dsnayutadb1, "tbl_contents_detail").Position < 0 Then Exit Sub
        ' Me.Cursor stays until it is set back at the end; the early exit above returns before it
        ' is changed.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


        Dim row As DataRowView
        ' Current is the DataRowView at the binding manager's position, the row the grid
        ' highlights.
        row = BindingContext.Item(dsnayutadb1, "tbl_contents_detail").Current

        ' コンテンツ表示順
        txtSeqno.Text = Trim((row.Item("seqno") & ""))

        ' コンテンツ名称
        txtDContents_name.Text = Trim((row.Item("contents_name") & ""))

        ' コンテンツ種類
        Dim syurui As String
        ' Concatenating with "" turns a DBNull column into an empty string before Trim, so null
        ' columns show blank; every field on this panel is read the same way.
        syurui = Trim((row.Item("syurui") & ""))
        ' Only the four known kinds select their own radio button; any other value, including an
        ' empty one, falls to the final Else and shows as normal.
        If syurui = "normal" Then
            rdoNormal.Checked = True
        ElseIf syurui = "test" Then
            rdoTest.Checked = True
            ' The question and grade buttons are enabled only in this branch, and the
            ' questionnaire buttons only in the next; the other branches leave them as ClearDetail
            ' set them.
            btn問題編集.Enabled = True
            btn成績管理.Enabled = True
        ElseIf syurui = "shitsumonhyou" Then
            rdoShitsumonhyou.Checked = True
            btn質問票編集.Enabled = True
            btn回答票管理.Enabled = True
        ElseIf syurui = "report" Then
            rdoReport.Checked = True
        Else
            rdoNormal.Checked = True
        End If

        ' URL
        txtDUrl.Text = Trim((row.Item("url") & ""))

        ' コンテンツ説明文
        txtDNaiyo.Text = Trim((row.Item("naiyo") & ""))

        ' 登録日付
        txtTouroku_Nichiji.Text = Trim((row.Item("touroku_nichiji") & ""))

        ' 登録者コード
        txtTourokusya_code.Text = Trim((row.Item("tourokusya_code") & ""))

        ' 登録者名
        txtTourokusya_name.Text = Trim((row.Item("tourokusya_name") & ""))

        ' 更新日付
        txtKoushin_nichiji.Text = Trim((row.Item("koushin_nichiji") & ""))

        ' 更新者コード
        txtKoushinsya_code.Text = Trim((row.Item("koushinsya_code") & ""))

        ' 更新者名
        txtKoushinsya_name.Text = Trim((row.Item("koushinsya_name") & ""))


        ' Reached only when a row was shown, restoring the cursor set above.
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    '----------------------------------------------------------------------
    ' グリッドをダブルクリックした場合の処理(タブを選択し、選択項目に戻る)
    '----------------------------------------------------------------------
    Private Sub grdResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdResult.DoubleClick
        ' Double-click reuses the select button, so an empty grid is ignored in the same way.
        btn選択_Click(sender, e)
    End Sub

    '----------------------------------------------------------------------
    ' Deleteキーが押されたときはデータを削除する
    '----------------------------------------------------------------------
    Private Sub grdResult_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdResult.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' The Delete key goes through the same confirmation dialog and transaction as the
            ' delete button.
            btn削除_Click(sender, e)
        End If
    End Sub

    '----------------------------------------------------------------------
    ' 移動ボタン クリック時の処理
    ' 先頭データへ
    '----------------------------------------------------------------------
    Private Sub btnMoveFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveFirst.Click
        ' データがひとつもなかったときは処理を抜ける
        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        ' 選択中の行を先頭にする
        If grdResult.CurrentRowIndex > 0 Then
            ' Assigning a new index moves the grid and raises CurrentCellChanged, which refreshes
            ' the fields; when the row is already first nothing would change, so the Else
            ' refreshes directly.
            grdResult.CurrentRowIndex = 0
        Else
            ' 既に先頭にいた場合は画面の再描画処理を行う
            grdResult_CurrentCellChanged(sender, e)
        End If
    End Sub

    '----------------------------------------------------------------------
    ' 移動ボタン クリック時の処理
    ' 前データへ
    '----------------------------------------------------------------------
    Private Sub btnMovePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMovePrev.Click
        ' データがひとつもなかったときは処理を抜ける
        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        ' 選択中の行をひとつ前に移動
        If grdResult.CurrentRowIndex > 0 Then
            ' Decrementing stays in range because index 0 is handled by the Else.
            grdResult.CurrentRowIndex -= 1
        Else
            ' 既に先頭にいた場合は画面の再描画処理を行う
            grdResult_CurrentCellChanged(sender, e)
        End If
    End Sub

    '----------------------------------------------------------------------
    ' 移動ボタン クリック時の処理
    ' 次データへ
    '----------------------------------------------------------------------
    Private Sub btnMoveNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveNext.Click
        ' データがひとつもなかったときは処理を抜ける
        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        ' 選択中の行をひとつ後に移動
        If grdResult.CurrentRowIndex < BindingContext.Item(dsnayutadb1, "tbl_contents_detail").Count - 1 Then
            ' The last index is Count - 1: with 5 rows, Next from index 4 only redraws.
            grdResult.CurrentRowIndex += 1
        Else
            ' 既に最後にいた場合は画面の再描画処理を行う
            grdResult_CurrentCellChanged(sender, e)
        End If
    End Sub

    '----------------------------------------------------------------------
    ' 移動ボタン クリック時の処理
    ' 最終データへ
    '----------------------------------------------------------------------
    Private Sub btnMoveLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveLast.Click
        ' データがひとつもなかったときは処理を抜ける
        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        ' 選択中の行を最後にする
        If grdResult.CurrentRowIndex <> BindingContext.Item(dsnayutadb1, "tbl_contents_detail").Count - 1 Then
            ' Jumps straight to Count - 1; with 5 rows this sets index 4.
            grdResult.CurrentRowIndex = BindingContext.Item(dsnayutadb1, "tbl_contents_detail").Count - 1
        Else
            ' 既に最後にいた場合は画面の再描画処理を行う
            grdResult_CurrentCellChanged(sender, e)
        End If
    End Sub

    '----------------------------------------------------------------------
    ' 表示順変更ボタン クリック時の処理(表示順を上にする)
    '----------------------------------------------------------------------
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim row_no As Integer

        row_no = grdResult.CurrentRowIndex
        ' Row 0 has no row before it and -1 means an empty grid, so both exit before the
        ' confirmation dialog.
        If row_no <= 0 Then
            Exit Sub
        End If

        ' DataKoukan leaves the selection on the slot that now holds the moved item, so the
        ' refresh below shows that item.
        DataKoukan("UP")

        '画面の再描画処理を行う
        grdResult_CurrentCellChanged(sender, e)
    End Sub

    '----------------------------------------------------------------------
    ' 表示順変更ボタン クリック時の処理(表示順を下にする)
    '----------------------------------------------------------------------
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim row_no As Integer

        row_no = grdResult.CurrentRowIndex
        ' With 5 rows the last index is 4, so Down from 4 exits; on an empty grid Count - 1 is -1
        ' and the index -1 also exits.
        If row_no >= BindingContext.Item(dsnayutadb1, "tbl_contents_detail").Count - 1 Then
            Exit Sub
        End If

        DataKoukan("DOWN")

        '画面の再描画処理を行う
        grdResult_CurrentCellChanged(sender, e)
    End Sub


    '----------------------------------------------------------------------
    ' 表示順変更処理
    '----------------------------------------------------------------------
    Private Sub DataKoukan(ByVal UpDown As String)
        ' Swaps the contents of the selected row with its neighbour while each slot keeps its
        ' seqno. Both rows are copied into locals, two UPDATEs in one transaction write each item
        ' into the other's slot, and the same exchange is then made on the in-memory rows.
        Dim ans_res As MsgBoxResult
        If UpDown = "UP" Then
            ans_res = MsgBox("現在選択されているコンテンツ明細の表示順（SEQNO）をひとつ前にしますか？", vbYesNo + vbQuestion, "表示順変更")
        Else
            ans_res = MsgBox("現在選択されているコンテンツ明細の表示順（SEQNO）をひとつ後にしますか？", vbYesNo + vbQuestion, "表示順変更")
        End If
        ' Answering No leaves both the database and the selection unchanged.
        If ans_res = vbNo Then
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        StatusBar1.Panels(0).Text = "表示順交換処理中です。しばらくお待ち下さい..."

        '
        ' 変更対象の内容
        '
        Dim row_selectOld As DataRowView
        ' Every column of the selected row is copied into locals before the selection moves,
        ' because Current changes as soon as CurrentRowIndex is changed below.
        row_selectOld = BindingContext.Item(dsnayutadb1, "tbl_contents_detail").Current

        Dim contents_codeOld As String
        contents_codeOld = (row_selectOld.Item("contents_code") & "")

        Dim seqnoOld As Integer
        ' CInt expects seqno to hold a number; the value becomes the key of the second UPDATE.
        seqnoOld = CInt(row_selectOld.Item("seqno"))

        Dim contents_nameOld, copyrightOld, koushin_nichijiOld, koushinsya_codeOld, koushinsya_nameOld As String
        Dim naiyoOld As String
        contents_nameOld = (row_selectOld.Item("contents_name") & "")
        naiyoOld = (row_selectOld.Item("naiyo") & "")

        Dim urlOld As String
        urlOld = (row_selectOld.Item("url") & "")

        Dim syuruiOld As String
        syuruiOld = (row_selectOld.Item("syurui") & "")

        copyrightOld = (row_selectOld.Item("copyright") & "")

        Dim touroku_nichijiOld As String = (row_selectOld.Item("touroku_nichiji") & "")
        Dim tourokusya_codeOld As String = (row_selectOld.Item("tourokusya_code") & "")
        Dim tourokusya_nameOld As String = (row_selectOld.Item("tourokusya_name") & "")

        koushin_nichijiOld = (row_selectOld.Item("koushin_nichiji") & "")
        koushinsya_codeOld = (row_selectOld.Item("koushinsya_code") & "")
        koushinsya_nameOld = (row_selectOld.Item("koushinsya_name") & "")

        '
        ' 変更先の内容
        '
        If UpDown = "UP" Then
            ' Moving the grid index makes Current the neighbouring row, which is the adjacent
            ' seqno because the rows are loaded in seqno order.
            grdResult.CurrentRowIndex -= 1
        Else
            grdResult.CurrentRowIndex += 1
        End If
        Dim row_selectNew As DataRowView
        row_selectNew = BindingContext.Item(dsnayutadb1, "tbl_contents_detail").Current

        Dim contents_codeNew As String
        contents_codeNew = (row_selectNew.Item("contents_code") & "")

        Dim seqnoNew As Integer
        seqnoNew = CInt(row_selectNew.Item("seqno"))

        Dim contents_nameNew, copyrightNew, koushin_nichijiNew, koushinsya_codeNew, koushinsya_nameNew As String
        Dim naiyoNew As String
        contents_nameNew = (row_selectNew.Item("contents_name") & "")
        naiyoNew = (row_selectNew.Item("naiyo") & "")

        Dim urlNew As String
        urlNew = (row_selectNew.Item("url") & "")

        Dim syuruiNew As String
        syuruiNew = (row_selectNew.Item("syurui") & "")

        copyrightNew = (row_selectNew.Item("copyright") & "")

        Dim touroku_nichijiNew As String = (row_selectNew.Item("touroku_nichiji") & "")
        Dim tourokusya_codeNew As String = (row_selectNew.Item("tourokusya_code") & "")
        Dim tourokusya_nameNew As String = (row_selectNew.Item("tourokusya_name") & "")

        koushin_nichijiNew = (row_selectNew.Item("koushin_nichiji") & "")
        koushinsya_codeNew = (row_selectNew.Item("koushinsya_code") & "")
        koushinsya_nameNew = (row_selectNew.Item("koushinsya_name") & "")

        '------------------------------------------
        ' データベースアクセスクラスインスタンス生成
        '------------------------------------------
        Dim da As New DataBaseAccess(strConnectionString)

        Dim strSQL As String = ""

        Try
            ' The update stamp is built as text with milliseconds because koushin_nichiji is bound
            ' as Varchar below.
            Dim strUpdate As String = Format(Now, "yyyy/MM/dd HH:mm:ss.fff")

            ' トランザクション開始
            da.Connection.Open()
            ' Both UPDATEs share this transaction, so either both slots change or, through the
            ' rollback in Catch, neither does.
            da.Command.Transaction = da.Connection.BeginTransaction()

            '-----------------------------------------------------------------------------------------------
            ' 対象のレコードの内容を移動先のレコードに設定(seqno=変更先のseqno)
            '-----------------------------------------------------------------------------------------------
            strSQL = ""
            ' SET and WHERE use the same parameters, so this statement finds the neighbour's slot
            ' (the selected row's contents code with the neighbour's seqno) and writes the
            ' selected item there; seqno is set to the value it already has.
            strSQL &= "UPDATE tbl_contents_detail"
            strSQL &= " SET contents_code   = @contents_code,"
            strSQL &= "     seqno           = @seqno,"
            strSQL &= "     contents_name   = @contents_name,"
            strSQL &= "     url             = @url,"
            strSQL &= "     syurui          = @syurui,"
            strSQL &= "     naiyo           = @naiyo,"
            strSQL &= "     copyright       = @copyright,"
            strSQL &= "     touroku_nichiji = @touroku_Nichiji,"
            strSQL &= "     tourokusya_code = @tourokusya_code,"
            strSQL &= "     tourokusya_name = @tourokusya_name,"
            strSQL &= "     koushin_nichiji = @koushin_nichiji,"
            strSQL &= "     koushinsya_code = @koushinsya_code,"
            strSQL &= "     koushinsya_name = @koushinsya_name"
            strSQL &= " WHERE contents_code = @contents_code"
            strSQL &= "   AND seqno         = @seqno"
            da.Command.CommandText = strSQL
            da.Command.Parameters.Clear()

            da.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = contents_codeOld
            ' seqnoNew is the neighbour's slot: moving up the item at seqno 3 targets seqno 2, and
            ' the item is written into slot 2.
            da.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Numeric).Value = seqnoNew
            da.Command.Parameters.Add("@contents_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = contents_nameOld
            da.Command.Parameters.Add("@url", NpgsqlTypes.NpgsqlDbType.Varchar).Value = urlOld
            da.Command.Parameters.Add("@syurui", NpgsqlTypes.NpgsqlDbType.Varchar).Value = syuruiOld
            da.Command.Parameters.Add("@naiyo", NpgsqlTypes.NpgsqlDbType.Varchar).Value = naiyoOld
            da.Command.Parameters.Add("@copyright", NpgsqlTypes.NpgsqlDbType.Varchar).Value = copyrightOld
            da.Command.Parameters.Add("@touroku_Nichiji", NpgsqlTypes.NpgsqlDbType.Varchar).Value = touroku_nichijiOld
            da.Command.Parameters.Add("@tourokusya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = tourokusya_codeOld
            da.Command.Parameters.Add("@tourokusya_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = tourokusya_nameOld
            ' The moved item gets a fresh stamp and an empty updater code and name, while its
            ' registration columns are carried over unchanged.
            da.Command.Parameters.Add("@koushin_nichiji", NpgsqlTypes.NpgsqlDbType.Varchar).Value = strUpdate
            da.Command.Parameters.Add("@koushinsya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""
            da.Command.Parameters.Add("@koushinsya_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""
            da.Command.ExecuteNonQuery()

            '-----------------------------------------------------------------------------------------------
            ' 移動先のレコードの内容を対象のレコードに設定(seqno=変更対象のseqno)
            '-----------------------------------------------------------------------------------------------
            strSQL = ""
            ' The second statement writes the neighbour's item into the selected row's old slot,
            ' keeping all of the neighbour's registration and update columns as they were read,
            ' with no new stamp.
            strSQL &= "UPDATE tbl_contents_detail"
            strSQL &= " SET contents_code   = @contents_code,"
            strSQL &= "     seqno           = @seqno,"
            strSQL &= "     contents_name   = @contents_name,"
            strSQL &= "     url             = @url,"
            strSQL &= "     syurui          = @syurui,"
            strSQL &= "     naiyo           = @naiyo,"
            strSQL &= "     copyright       = @copyright,"
            strSQL &= "     touroku_nichiji = @touroku_Nichiji,"
            strSQL &= "     tourokusya_code = @tourokusya_code,"
            strSQL &= "     tourokusya_name = @tourokusya_name,"
            strSQL &= "     koushin_nichiji = @koushin_nichiji,"
            strSQL &= "     koushinsya_code = @koushinsya_code,"
            strSQL &= "     koushinsya_name = @koushinsya_name"
            strSQL &= " WHERE contents_code = @contents_code"
            strSQL &= "   AND seqno         = @seqno"
            da.Command.CommandText = strSQL
            da.Command.Parameters.Clear()

            da.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = contents_codeNew
            ' seqnoOld is the slot the moved item left; in the same example the neighbour from
            ' seqno 2 is written into seqno 3.
            da.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Numeric).Value = seqnoOld
            da.Command.Parameters.Add("@contents_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = contents_nameNew
            da.Command.Parameters.Add("@url", NpgsqlTypes.NpgsqlDbType.Varchar).Value = urlNew
            da.Command.Parameters.Add("@syurui", NpgsqlTypes.NpgsqlDbType.Varchar).Value = syuruiNew
            da.Command.Parameters.Add("@naiyo", NpgsqlTypes.NpgsqlDbType.Varchar).Value = naiyoNew
            da.Command.Parameters.Add("@copyright", NpgsqlTypes.NpgsqlDbType.Varchar).Value = copyrightNew
            da.Command.Parameters.Add("@touroku_Nichiji", NpgsqlTypes.NpgsqlDbType.Varchar).Value = touroku_nichijiNew
            da.Command.Parameters.Add("@tourokusya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = tourokusya_codeNew
            da.Command.Parameters.Add("@tourokusya_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = tourokusya_nameNew
            da.Command.Parameters.Add("@koushin_nichiji", NpgsqlTypes.NpgsqlDbType.Varchar).Value = koushin_nichijiNew
            da.Command.Parameters.Add("@koushinsya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = koushinsya_codeNew
            da.Command.Parameters.Add("@koushinsya_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = koushinsya_nameNew
            da.Command.ExecuteNonQuery()

            ' トランザクションコミット
            da.Command.Transaction.Commit()

            ' 移動先の行を対象の値に置き換える
            row_selectNew.Item("contents_code") = contents_codeOld
            ' The neighbouring row, still Current, takes the selected item's values; its seqno
            ' column is not touched, so the grid keeps listing slots in order.
            row_selectNew.Item("contents_name") = contents_nameOld
            row_selectNew.Item("naiyo") = naiyoOld
            row_selectNew.Item("url") = urlOld
            row_selectNew.Item("syurui") = syuruiOld
            row_selectNew.Item("copyright") = copyrightOld
            row_selectNew.Item("touroku_nichiji") = touroku_nichijiOld
            row_selectNew.Item("tourokusya_code") = tourokusya_codeOld
            row_selectNew.Item("tourokusya_name") = tourokusya_nameOld
            ' The moved item carries the stamp the first statement wrote.
            row_selectNew.Item("koushin_nichiji") = strUpdate
            row_selectNew.Item("koushinsya_code") = ""
            row_selectNew.Item("koushinsya_name") = ""
            If UpDown = "UP" Then
                ' Stepping back to the original grid row makes it Current so it can take the
                ' neighbour's values.
                grdResult.CurrentRowIndex += 1
            Else
                grdResult.CurrentRowIndex -= 1
            End If
            ' row_selectOld is read again from Current after the step back, and the neighbour's
            ' values are written to that row.
            row_selectOld = BindingContext.Item(dsnayutadb1, "tbl_contents_detail").Current

            ' 対象の行を移動先の値に置き換える
            row_selectOld.Item("contents_code") = contents_codeNew
            row_selectOld.Item("contents_name") = contents_nameNew
            row_selectOld.Item("naiyo") = naiyoNew
            row_selectOld.Item("url") = urlNew
            row_selectOld.Item("syurui") = syuruiNew
            row_selectOld.Item("copyright") = copyrightNew
            row_selectOld.Item("touroku_nichiji") = touroku_nichijiNew
            row_selectOld.Item("tourokusya_code") = tourokusya_codeNew
            row_selectOld.Item("tourokusya_name") = tourokusya_nameNew
            row_selectOld.Item("koushin_nichiji") = koushin_nichijiNew
            row_selectOld.Item("koushinsya_code") = koushinsya_codeNew
            row_selectOld.Item("koushinsya_name") = koushinsya_nameNew

            If UpDown = "UP" Then
                ' The selection returns to the neighbouring slot, which now holds the moved item,
                ' so repeated Up or Down clicks keep moving the same item.
                grdResult.CurrentRowIndex -= 1
            Else
                grdResult.CurrentRowIndex += 1
            End If

        Catch ex As Exception
            ' The Nothing check covers a failure that happens before BeginTransaction has set a
            ' transaction.
            If Not da.Command.Transaction Is Nothing Then da.Command.Transaction.Rollback()
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" & vbCrLf & vbCrLf & CStr(Err.Number) & ":" & Err.Description, vbOKOnly + vbExclamation, "エラー発生")
        Finally
            ' Runs after both the commit and the rollback paths.
            da.Close()
        End Try

        StatusBar1.Panels(0).Text = ""
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    '----------------------------------------------------------------------
    ' クリアボタン クリック時の処理
    '----------------------------------------------------------------------
    Private Sub btnクリア_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnクリア.Click
        ' 画面を新規状態にする
        ClearAll()
        ' Focus moves to the name field so typing can start right away.
        txtDContents_name.Select()
    End Sub

    '----------------------------------------------------------------------
    ' 新規追加ボタン クリック時の処理
    '----------------------------------------------------------------------
    Private Sub btn新規追加_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn新規追加.Click
        ' EDITタブを選択し、画面を新規状態にする
        ClearDetail()
        ' The label's position counter is replaced by this text to mark that the fields hold a new
        ' entry rather than the grid's current row.
        lblDataCount.Text = "新規追加"
        ' Index 1 is the EDIT tab; the grid position is left as it was.
        TabControl1.SelectedIndex = 1
        txtDContents_name.Select()
        ' Selecting the whole text lets typing replace whatever is in the field.
        txtDContents_name.SelectAll()
    End Sub

    '----------------------------------------------------------------------
    ' 削除ボタン クリック時の処理
    '----------------------------------------------------------------------
    Private Sub btn削除_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn削除.Click
        ' データがなければ何もしない
        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        ' The row is taken before the confirmation, and its seqno keys all three DELETE
        ' statements.
        Dim row_select As DataRowView
        row_select = BindingContext.Item(dsnayutadb1, "tbl_contents_detail").Current

        ' 後続処理の実行有無チェック
        Dim ans_res As MsgBoxResult
        ' vbDefaultButton2 makes No the default button, so pressing Enter does not delete.
        ans_res = MsgBox("関連するテーブルにデータがあればそれらも削除されます。" & vbCrLf & _
                         "このデータをデータベースから削除してもよろしいですか？", _
                         vbYesNo + vbQuestion + vbDefaultButton2, "データの削除")
        If ans_res = vbNo Then
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        StatusBar1.Panels(0).Text = "削除中です。しばらくお待ち下さい..."

        ' データベースアクセスクラスインスタンス生成
        Dim strSQL As String = ""
        Dim da As New DataBaseAccess(strConnectionString)

        Try
            ' トランザクション開始
            da.Connection.Open()
            ' The dependent rows in tbl_question and tbl_shitsumonhyou are deleted before the
            ' detail row, all in one transaction, so a failure in any of the three statements
            ' rolls back all three.
            da.Command.Transaction = da.Connection.BeginTransaction()

            '-----------------------------------------------------------------------------------------------
            ' 行を削除する
            '-----------------------------------------------------------------------------------------------
            strSQL = ""
            strSQL &= "DELETE FROM tbl_question"
            strSQL &= " WHERE contents_code = @contents_code"
            strSQL &= "   AND seqno         = @seqno"
            da.Command.CommandText = strSQL
            da.Command.Parameters.Clear()
            ' The seqno comes from row_select, the grid's current row that is removed below, not
            ' from the detail box, which 新規追加 clears and the user may edit.
            da.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
            ' NpgsqlDbType.Unknown sends the value without a declared type, so the server infers
            ' it from the seqno column it is compared with.
            da.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Unknown).Value = row_select.Item("seqno")
            da.Command.ExecuteNonQuery()

            strSQL = ""
            strSQL &= "DELETE FROM tbl_shitsumonhyou"
            strSQL &= " WHERE contents_code = @contents_code"
            strSQL &= "   AND seqno         = @seqno"
            da.Command.CommandText = strSQL
            da.Command.Parameters.Clear()
            da.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
            da.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Unknown).Value = row_select.Item("seqno")
            da.Command.ExecuteNonQuery()

            strSQL = ""
            strSQL &= "DELETE FROM tbl_contents_detail"
            strSQL &= " WHERE contents_code = @contents_code"
            strSQL &= "   AND seqno         = @seqno"
            da.Command.CommandText = strSQL
            da.Command.Parameters.Clear()
            da.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
            da.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Unknown).Value = row_select.Item("seqno")
            da.Command.ExecuteNonQuery()

            ' トランザクションコミット
            da.Command.Transaction.Commit()

            ' コミット後に、画面の行を削除する
            GridRemove(grdResult, dsnayutadb1, "tbl_contents_detail", row_select.Row)

        Catch ex As Exception
            ' On failure the grid row stays, because GridRemove runs only after the commit.
            If Not da.Command.Transaction Is Nothing Then da.Command.Transaction.Rollback()
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" & vbCrLf & vbCrLf & CStr(Err.Number) & ":" & Err.Description, vbOKOnly + vbExclamation, "エラー発生")
        Finally
            ' The connection is closed whether the delete committed or rolled back, before the
            ' refresh that follows.
            da.Close()
        End Try

        ' 画面の再描画処理を行う
        grdResult_CurrentCellChanged(sender, e)

        StatusBar1.Panels(0).Text = ""
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    '----------------------------------------------------------------------
    ' 選択ボタン クリック時の処理
    '----------------------------------------------------------------------
    Private Sub btn選択_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn選択.Click
        ' データがひとつもなかったときは処理を抜ける
        If grdResult.CurrentRowIndex < 0 Then Exit Sub

        ' EDITタブを選択する
        TabControl1.SelectedIndex = 1
    End Sub

    '----------------------------------------------------------------------
    ' データ出力ボタン クリック時の処理
    '----------------------------------------------------------------------
    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        ' The export is given the loaded table, which holds only the rows of the contents code
        ' queried at load.
        Dim ocf As New ClassOutputFile
        ocf.OutputFile(Me, _
                        dsnayutadb1.tbl_contents_detail, _
                        "tbl_contents_detail", _
                        StatusBar1, "all")
    End Sub

    '----------------------------------------------------------------------
    ' データ入力ボタンクリック時の処理
    '----------------------------------------------------------------------
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim imf As New ClassImportFile
        ' The import keys rows on contents_code and seqno, the same pair that identifies a detail
        ' row in every UPDATE and DELETE here.
        GridUpdate(grdResult, dsnayutadb1, "tbl_contents_detail", Sub() imf.ImportFile(Me, _
                        dsnayutadb1.tbl_contents_detail, _
                        "tbl_contents_detail", _
                        StatusBar1, _
                        "contents_code", "seqno", _
                        "", "", "", "all"))
        ' Rerunning the load handler queries the database again, so the grid shows the stored rows
        ' after the import and the position returns to the first row.
        frmContentsEditorDetail_Load(sender, e)
    End Sub

    '----------------------------------------------------------------------
    ' 戻るボタン クリック時の処理
    '----------------------------------------------------------------------
    Private Sub btn戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn戻る.Click
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Close()
        ' Set back after Close returns.
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
End Class
