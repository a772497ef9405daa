' Edits one detail entry of a content item and saves it to tbl_contents_detail in PostgreSQL
' through Npgsql. The rdoNormal option decides whether a URL is needed; the preview button shows
' that URL in the embedded browser. btn登録 checks the input, then inserts or updates the row inside
' one transaction, and mirrors the change into the bound dsnayutadb1 dataset so the grid matches
' without a re-query. txtSeqno is the shared state: while empty the next save inserts, and once
' filled later saves update that same row. The other handlers open child forms seeded from the
' current fields, and drive the status bar and button colours.
Partial Public Class frmContentsEditorDetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the normal type uses a URL, so the URL box, its label and the preview button are shown
    ''' and enabled only while rdoNormal is checked. Checking another radio unchecks rdoNormal,
    ''' which raises this with Checked False and hides them. CheckedChanged fires only on a real
    ''' change, so ClearDetail setting rdoNormal.Checked = True restores them only when another type
    ''' was selected.
    ''' </summary>
    Private Sub rdoNormal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNormal.CheckedChanged
        If rdoNormal.Checked = True Then
            txtDUrl.Enabled = True
            lblUrl.Enabled = True
            btn確認表示.Enabled = True
            txtDUrl.Visible = True
            lblUrl.Visible = True
            btn確認表示.Visible = True
        Else
            txtDUrl.Enabled = False
            lblUrl.Enabled = False
            btn確認表示.Enabled = False
            txtDUrl.Visible = False
            lblUrl.Visible = False
            btn確認表示.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' Returns quietly on an empty or invalid URL, without the message box btn登録 shows. It switches
    ''' to tab index 2 before navigating so the browser page is in view.
    ''' </summary>
    Private Sub btn確認表示_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn確認表示.Click
        If Me.txtDUrl.Text = "" Then Exit Sub
        If mdlPelvatec.IsValidUrl(txtDUrl.Text) = False Then
            Exit Sub
        End If
        Me.TabControl1.SelectedIndex = 2
        AxWebBrowser1.Navigate(Me.txtDUrl.Text)
    End Sub

    ''' <summary>
    ''' Save handler: it checks the input, shows the wait state, writes inside one transaction, then
    ''' refreshes the bound row. txtSeqno decides between insert and update.
    ''' </summary>
    Private Sub btn登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn登録.Click
        Dim strSql As String
        Dim strSyurui As String
        Dim intSeqno As Integer

        ' Clears earlier error marks on TabPage2 controls so that only the field failing this time
        ' is flagged.
        mdlPelvatec.ClearErrorProvider(Me.ErrorProvider1, Me.TabPage2.Controls)

        If txtDContents_name.Text = "" Then
            MsgBox("ページ名を入力して下さい。", MsgBoxStyle.Critical, "ページ名未入力")
            txtDContents_name.Select()
            Me.ErrorProvider1.SetError(txtDContents_name, "ページ名を入力して下さい。")
            Exit Sub
        End If
        ' URL checks apply only to the normal type. For the other types txtDUrl is saved as it
        ' stands, even when empty.
        If Me.rdoNormal.Checked Then
            If txtDUrl.Text = "" Then
                MsgBox("ＵＲＬを入力して下さい。", MsgBoxStyle.Critical, "ＵＲＬ未入力")
                txtDUrl.Select()
                Me.ErrorProvider1.SetError(txtDUrl, "ＵＲＬを入力して下さい。")
                Exit Sub
            End If

            If mdlPelvatec.IsValidUrl(txtDUrl.Text) = False Then
                MsgBox("ＵＲＬの形式が正しくありません。", MsgBoxStyle.Critical, "ＵＲＬ形式不正")
                txtDUrl.Select()
                Me.ErrorProvider1.SetError(txtDUrl, "ＵＲＬの形式が正しくありません。")
                Exit Sub
            End If
        End If

        ' MouseシンボルをHour Glass Iconに。
        Cursor = Cursors.WaitCursor
        ' The status text and wait cursor are reset after the Try block, so they are restored
        ' whether the save succeeds or fails.
        StatusBar1.Panels(0).Text = "登録処理中です。しばらくお待ち下さい..."

        Dim db As New DataBaseAccess(strConnectionString)
        strSql = ""
        Try
            Dim strNow As String

            ' One timestamp string with a millisecond part is reused for every date column,
            ' dataset field and text box in this save, so the database, the grid and the form show
            ' the exact same value.
            strNow = Format(Now(), "yyyy/MM/dd HH:mm:ss.fff")

            strSyurui = ""
            intSeqno = 1
            ' Maps the checked radio to the stored type code. If none is checked it falls back to
            ' "normal", the same as rdoNormal.
            If rdoNormal.Checked Then
                strSyurui = "normal"
            ElseIf rdoTest.Checked Then
                strSyurui = "test"
            ElseIf rdoShitsumonhyou.Checked Then
                strSyurui = "shitsumonhyou"
            ElseIf rdoReport.Checked Then
                strSyurui = "report"
            Else
                strSyurui = "normal"
            End If

            ' トランザクションをスタート
            db.Connection.Open()
            ' Assigning the transaction to the command makes the seqno query and the insert or
            ' update all run in it. It is committed only after the dataset update succeeds, and
            ' rolled back in Catch.
            db.Command.Transaction = db.Connection.BeginTransaction

            ' An empty txtSeqno means the entry has never been saved. After an insert, txtSeqno is
            ' filled, so pressing save again on the same entry updates instead of adding a
            ' duplicate.
            If txtSeqno.Text = "" Then
                ' 新規
                strSql = ""
                ' The next seqno is the highest existing seqno for this contents_code plus one.
                ' Only the first row of the descending result is read. For example, existing 1, 2
                ' and 5 give 6, and no rows give 1.
                strSql = strSql & "SELECT tbl_contents_detail.seqno"
                strSql = strSql & " FROM tbl_contents_detail"
                strSql = strSql & " WHERE contents_code = @contents_code"
                strSql = strSql & " ORDER BY seqno DESC"

                db.Command.CommandText = strSql
                db.Command.Parameters.Clear()
                db.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
                db.DataReader = db.Command.ExecuteReader

                If db.DataReader.Read = True Then
                    intSeqno = CLng(db.DataReader("seqno")) + 1
                Else
                    intSeqno = 1
                End If
                ' The reader must be closed before the same command and connection can run the
                ' INSERT.
                db.DataReader.Close()

                strSql = ""
                strSql = strSql & "INSERT INTO tbl_contents_detail "
                strSql = strSql & "("
                strSql = strSql & " contents_code,"
                strSql = strSql & " seqno,"
                strSql = strSql & " contents_name,"
                strSql = strSql & " url,"
                strSql = strSql & " syurui,"
                strSql = strSql & " naiyo,"
                strSql = strSql & " copyright,"
                strSql = strSql & " touroku_nichiji,"
                strSql = strSql & " tourokusya_code,"
                strSql = strSql & " tourokusya_name,"
                strSql = strSql & " koushin_nichiji,"
                strSql = strSql & " koushinsya_code,"
                strSql = strSql & " koushinsya_name"
                strSql = strSql & ") "
                strSql = strSql & "VALUES("
                strSql = strSql & " @contents_code,"
                strSql = strSql & " @seqno,"
                strSql = strSql & " @contents_name,"
                strSql = strSql & " @url,"
                strSql = strSql & " @syurui,"
                strSql = strSql & " @naiyo,"
                strSql = strSql & " @copyright,"
                ' @WriteDateTime is bound to both the registration and the update time columns, so
                ' on insert the two are identical.
                strSql = strSql & " @WriteDateTime,"
                strSql = strSql & " @tourokusya_code,"
                strSql = strSql & " @tourokusya_name,"
                strSql = strSql & " @WriteDateTime,"
                strSql = strSql & " @koushinsya_code,"
                strSql = strSql & " @koushinsya_name"
                strSql = strSql & ")"
                db.Command.CommandText = strSql
                db.Command.Parameters.Clear()

                db.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
                db.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Numeric).Value = intSeqno
                db.Command.Parameters.Add("@contents_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtDContents_name.Text
                db.Command.Parameters.Add("@url", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtDUrl.Text
                db.Command.Parameters.Add("@syurui", NpgsqlTypes.NpgsqlDbType.Varchar).Value = strSyurui
                db.Command.Parameters.Add("@naiyo", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtDNaiyo.Text
                db.Command.Parameters.Add("@copyright", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtCopyright.Text
                db.Command.Parameters.Add("@WriteDateTime", NpgsqlTypes.NpgsqlDbType.Varchar).Value = strNow
                ' Registrant and updater codes and names are written as empty strings, here and on
                ' the dataset row and text boxes below.
                db.Command.Parameters.Add("@tourokusya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""
                db.Command.Parameters.Add("@tourokusya_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""
                db.Command.Parameters.Add("@koushinsya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""
                db.Command.Parameters.Add("@koushinsya_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""

                db.Command.ExecuteNonQuery()

                ' データセットも更新
                Dim Row As dsNayutadb.tbl_contents_detailRow
                ' Builds a typed row with the same values as the INSERT. The Rows.Add call is
                ' handed to GridUpdate as a lambda rather than run directly.
                Row = CType(Me.dsnayutadb1.tbl_contents_detail.NewRow(), dsNayutadb.tbl_contents_detailRow)

                Row.contents_code = txtContents_code.Text
                Row.seqno = intSeqno
                Row.contents_name = Me.txtDContents_name.Text
                Row.url = Me.txtDUrl.Text
                Row.syurui = strSyurui
                Row.naiyo = Me.txtDNaiyo.Text
                Row.copyright = Me.txtCopyright.Text
                Row.touroku_nichiji = strNow
                Row.tourokusya_code = ""
                Row.tourokusya_name = ""
                Row.koushin_nichiji = strNow
                Row.koushinsya_code = ""
                Row.koushinsya_name = ""
                GridUpdate(grdResult, dsnayutadb1, "tbl_contents_detail", Sub() Me.dsnayutadb1.tbl_contents_detail.Rows.Add(Row))

                ' The Integer is converted implicitly to text, for example 6 becomes "6". This
                ' switches the form into update mode for this entry.
                Me.txtSeqno.Text = intSeqno
                Me.txtTouroku_Nichiji.Text = strNow
                Me.txtTourokusya_code.Text = ""
                Me.txtTourokusya_name.Text = ""
                Me.txtKoushin_nichiji.Text = strNow
                Me.txtKoushinsya_code.Text = ""
                Me.txtKoushinsya_name.Text = ""

                ' 最終行(挿入行)にカーソルをセット
                Dim i As Integer
                ' Scans the grid for the row whose first two columns equal the code and the new
                ' seqno, and makes it current. The loop bound comes from the table's row count.
                For i = 0 To dsnayutadb1.tbl_contents_detail.Count - 1
                    If Me.grdResult.Item(i, 0) = Me.txtContents_code.Text And Me.grdResult.Item(i, 1) = Me.txtSeqno.Text Then
                        Me.grdResult.CurrentRowIndex = i
                        Exit For
                    End If
                Next
            Else
                ' 修正
                strSql = ""
                ' The WHERE clause keys on contents_code and seqno, and the SET gives them the
                ' same parameter values, so the key is unchanged. The registration columns are
                ' rewritten from the form's text boxes; only the update time and updater columns
                ' get new values.
                strSql = strSql & "UPDATE tbl_contents_detail"
                strSql = strSql & " SET contents_code   = @contents_code,"
                strSql = strSql & "     seqno           = @seqno,"
                strSql = strSql & "     contents_name   = @contents_name,"
                strSql = strSql & "     url             = @url,"
                strSql = strSql & "     syurui          = @syurui,"
                strSql = strSql & "     naiyo           = @naiyo,"
                strSql = strSql & "     copyright       = @copyright,"
                strSql = strSql & "     touroku_nichiji = @touroku_nichiji,"
                strSql = strSql & "     tourokusya_code = @tourokusya_code,"
                strSql = strSql & "     tourokusya_name = @tourokusya_name,"
                strSql = strSql & "     koushin_nichiji = @WriteDateTime,"
                strSql = strSql & "     koushinsya_code = @koushinsya_code,"
                strSql = strSql & "     koushinsya_name = @koushinsya_name"
                strSql = strSql & " WHERE contents_code = @contents_code"
                strSql = strSql & "   AND seqno         = @seqno"

                db.Command.CommandText = strSql
                db.Command.Parameters.Clear()

                db.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
                ' seqno is bound from the text in txtSeqno, not from a number.
                db.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtSeqno.Text
                db.Command.Parameters.Add("@contents_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtDContents_name.Text
                db.Command.Parameters.Add("@url", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtDUrl.Text
                db.Command.Parameters.Add("@syurui", NpgsqlTypes.NpgsqlDbType.Varchar).Value = strSyurui
                db.Command.Parameters.Add("@naiyo", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtDNaiyo.Text
                db.Command.Parameters.Add("@copyright", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtCopyright.Text
                db.Command.Parameters.Add("@touroku_nichiji", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtTouroku_Nichiji.Text
                db.Command.Parameters.Add("@tourokusya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtTourokusya_code.Text
                db.Command.Parameters.Add("@tourokusya_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Me.txtTourokusya_name.Text
                db.Command.Parameters.Add("@WriteDateTime", NpgsqlTypes.NpgsqlDbType.Varchar).Value = strNow
                db.Command.Parameters.Add("@koushinsya_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""
                db.Command.Parameters.Add("@koushinsya_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = ""
                db.Command.ExecuteNonQuery()

                Dim dv As DataRowView
                ' Edits the binding's current row in place. This relies on that row being the
                ' entry shown on the form; otherwise a different grid row would receive these
                ' values.
                dv = BindingContext(dsnayutadb1, "tbl_contents_detail").Current
                dv.Item("contents_code") = txtContents_code.Text
                dv.Item("seqno") = txtSeqno.Text
                dv.Item("contents_name") = Me.txtDContents_name.Text
                dv.Item("url") = Me.txtDUrl.Text
                dv.Item("syurui") = strSyurui
                dv.Item("naiyo") = Me.txtDNaiyo.Text
                dv.Item("copyright") = Me.txtCopyright.Text
                dv.Item("touroku_nichiji") = Me.txtTouroku_Nichiji.Text
                dv.Item("tourokusya_code") = Me.txtTourokusya_code.Text
                dv.Item("tourokusya_name") = Me.txtTourokusya_name.Text
                dv.Item("koushin_nichiji") = strNow
                dv.Item("koushinsya_code") = ""
                dv.Item("koushinsya_name") = ""

                Me.txtKoushin_nichiji.Text = strNow
                Me.txtKoushinsya_code.Text = ""
                Me.txtKoushinsya_name.Text = ""
            End If

            ' Commits only after both the database write and the dataset change succeed. An
            ' exception in either step goes to Catch and rolls back.
            db.Command.Transaction.Commit()

            ' Child-form buttons are enabled only after a successful save of the matching type,
            ' because those forms receive txtSeqno and need a stored entry. ClearDetail disables
            ' them again.
            If Me.rdoTest.Checked = True Then
                Me.btn問題編集.Enabled = True
                Me.btn成績管理.Enabled = True
            ElseIf Me.rdoShitsumonhyou.Checked = True Then
                Me.btn質問票編集.Enabled = True
                Me.btn回答票管理.Enabled = True
            End If

        Catch ex As Exception
            ' Transaction is Nothing if opening the connection or beginning the transaction
            ' failed, so there is nothing to roll back. The message shows Err.Number and
            ' Err.Description of the caught exception.
            If Not db.Command.Transaction Is Nothing Then
                db.Command.Transaction.Rollback()
            End If
            MsgBox("エラーが発生しました。エラーの内容は以下の通りです。" & vbCrLf & vbCrLf & _
            Err.Number & ":" & Err.Description, _
            MsgBoxStyle.Exclamation, _
            "エラー発生")
        Finally
            ' Closes the database access object on success and on failure alike.
            db.Close()
        End Try

        ' カレント行にデータセットをバインド
        Me.grdResult_CurrentCellChanged(sender, e)

        ' The status text is cleared after the grid's current-cell handler rebinds the form. This
        ' also runs after an error, since Catch does not exit the method.
        StatusBar1.Panels(0).Text = ""
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the header and detail fields into a new modal editor. ShowDialog blocks, so the wait
    ''' cursor stays until that form closes. The next three handlers follow the same pattern with
    ''' other forms.
    ''' </summary>
    Private Sub btn問題編集_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn問題編集.Click
        Dim frm As New frmMondaiEditor()

        'MouseシンボルをHour Glass Iconに。
        Cursor = Cursors.WaitCursor
        frm.txtContents_code.Text = Me.txtContents_code.Text
        frm.txtContents_name.Text = Me.txtContents_name.Text
        frm.txtCategory1.Text = Me.txtCategory1.Text
        frm.txtCategory2.Text = Me.txtCategory2.Text
        frm.txtCategory3.Text = Me.txtCategory3.Text
        frm.txtCopyright.Text = Me.txtCopyright.Text
        frm.txtNaiyo.Text = Me.txtNaiyo.Text
        frm.txtSeqno.Text = Me.txtSeqno.Text
        frm.txtDContents_name.Text = Me.txtDContents_name.Text
        frm.txtDNaiyo.Text = Me.txtDNaiyo.Text

        frm.ShowDialog()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same hand-off as the previous handler, opening frmSeiseki2 with the same fields, including
    ''' txtSeqno.
    ''' </summary>
    Private Sub btn成績管理_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn成績管理.Click
        Dim frm As New frmSeiseki2()

        'MouseシンボルをHour Glass Iconに。
        Cursor = Cursors.WaitCursor
        frm.txtContents_code.Text = Me.txtContents_code.Text
        frm.txtContents_name.Text = Me.txtContents_name.Text
        frm.txtCategory1.Text = Me.txtCategory1.Text
        frm.txtCategory2.Text = Me.txtCategory2.Text
        frm.txtCategory3.Text = Me.txtCategory3.Text
        frm.txtCopyright.Text = Me.txtCopyright.Text
        frm.txtNaiyo.Text = Me.txtNaiyo.Text
        frm.txtSeqno.Text = Me.txtSeqno.Text
        frm.txtDContents_name.Text = Me.txtDContents_name.Text
        frm.txtDNaiyo.Text = Me.txtDNaiyo.Text

        frm.ShowDialog()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmShitsumonhyou seeded the same way. Its button is enabled only after a
    ''' rdoShitsumonhyou entry is saved.
    ''' </summary>
    Private Sub btn質問票編集_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn質問票編集.Click
        Dim frm As New frmShitsumonhyou()

        'MouseシンボルをHour Glass Iconに。
        Cursor = Cursors.WaitCursor
        frm.txtContents_code.Text = Me.txtContents_code.Text
        frm.txtContents_name.Text = Me.txtContents_name.Text
        frm.txtCategory1.Text = Me.txtCategory1.Text
        frm.txtCategory2.Text = Me.txtCategory2.Text
        frm.txtCategory3.Text = Me.txtCategory3.Text
        frm.txtCopyright.Text = Me.txtCopyright.Text
        frm.txtNaiyo.Text = Me.txtNaiyo.Text
        frm.txtSeqno.Text = Me.txtSeqno.Text
        frm.txtDContents_name.Text = Me.txtDContents_name.Text
        frm.txtDNaiyo.Text = Me.txtDNaiyo.Text

        frm.ShowDialog()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens frmKaitouhyou2 with the same fields. Its button is enabled together with btn質問票編集
    ''' after a rdoShitsumonhyou save.
    ''' </summary>
    Private Sub btn回答票管理_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn回答票管理.Click
        Dim frm As New frmKaitouhyou2()

        'MouseシンボルをHour Glass Iconに。
        Cursor = Cursors.WaitCursor
        frm.txtContents_code.Text = Me.txtContents_code.Text
        frm.txtContents_name.Text = Me.txtContents_name.Text
        frm.txtCategory1.Text = Me.txtCategory1.Text
        frm.txtCategory2.Text = Me.txtCategory2.Text
        frm.txtCategory3.Text = Me.txtCategory3.Text
        frm.txtCopyright.Text = Me.txtCopyright.Text
        frm.txtNaiyo.Text = Me.txtNaiyo.Text
        frm.txtSeqno.Text = Me.txtSeqno.Text
        frm.txtDContents_name.Text = Me.txtDContents_name.Text
        frm.txtDNaiyo.Text = Me.txtDNaiyo.Text

        frm.ShowDialog()
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Only delegates to ClearDetail; it resets nothing more.
    ''' </summary>
    Private Sub ClearAll()

        ClearDetail()
    End Sub

    ''' <summary>
    ''' Resets the detail area to a new-entry state. An empty txtSeqno makes the next save insert,
    ''' rdoNormal is checked again, the child-form buttons are disabled and the browser is navigated
    ''' to Nothing.
    ''' </summary>
    Private Sub ClearDetail()
        mdlPelvatec.ClearErrorProvider(Me.ErrorProvider1, Me.TabPage2.Controls)
        Me.lblDataCount.Text = "0 / 0"
        txtSeqno.Text = ""
        Me.txtDContents_name.Text = ""
        Me.rdoNormal.Checked = True
        txtDUrl.Text = ""
        txtDNaiyo.Text = ""
        txtTouroku_Nichiji.Text = ""
        txtTourokusya_code.Text = ""
        txtTourokusya_name.Text = ""
        txtKoushin_nichiji.Text = ""
        txtKoushinsya_code.Text = ""
        txtKoushinsya_name.Text = ""
        Me.btn問題編集.Enabled = False
        Me.btn成績管理.Enabled = False
        Me.btn質問票編集.Enabled = False
        Me.btn回答票管理.Enabled = False
        AxWebBrowser1.Navigate(Nothing)
    End Sub

    Private Sub ShowMessage(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMovePrev.GotFocus, btnOutput.GotFocus, btnMoveFirst.GotFocus, btn戻る.GotFocus, btn削除.GotFocus, btnImport.GotFocus, btn新規追加.GotFocus, btn選択.GotFocus, btnMoveNext.GotFocus, btnクリア.GotFocus, btn登録.GotFocus, btnMoveLast.GotFocus, btnUp.GotFocus, btnDown.GotFocus, btn問題編集.GotFocus, btn質問票編集.GotFocus, txtDContents_name.GotFocus, txtDUrl.GotFocus, txtDNaiyo.GotFocus, rdoReport.GotFocus, rdoShitsumonhyou.GotFocus, rdoTest.GotFocus, rdoNormal.GotFocus
        ' On focus, the status bar shows the tooltip text assigned to that control in ToolTip1.
        Me.StatusBar1.Panels(0).Text = Me.ToolTip1.GetToolTip(sender)
    End Sub

    Private Sub ClearMessage(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMovePrev.Leave, btnOutput.Leave, btnMoveFirst.Leave, btn戻る.Leave, btn削除.Leave, btnImport.Leave, btn新規追加.Leave, btn選択.Leave, btnMoveNext.Leave, btnクリア.Leave, btn登録.Leave, btnMoveLast.Leave, btnUp.Leave, btnDown.Leave, btn問題編集.Leave, btn質問票編集.Leave, txtDContents_name.Leave, txtDUrl.Leave, txtDNaiyo.Leave, rdoReport.Leave, rdoShitsumonhyou.Leave, rdoTest.Leave, rdoNormal.Leave
        ' Trims whatever Text the control has, through late binding on Object, so captions of
        ' buttons and radios are trimmed too. Then it clears the status bar.
        sender.text = Trim(sender.text)
        Me.StatusBar1.Panels(0).Text = ""
    End Sub

    Private Sub ButtonMouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMovePrev.MouseHover, btnOutput.MouseHover, btnMoveFirst.MouseHover, btn戻る.MouseHover, btn削除.MouseHover, btnImport.MouseHover, btn新規追加.MouseHover, btn選択.MouseHover, btnMoveNext.MouseHover, btnクリア.MouseHover, btn登録.MouseHover, btnMoveLast.MouseHover, btnUp.MouseHover, btnDown.MouseHover, btn問題編集.MouseHover, btn質問票編集.MouseHover
        ' On hover, the button turns Moccasin and the status bar shows its tooltip, as on focus.
        sender.BackColor = System.Drawing.Color.Moccasin
        Me.StatusBar1.Panels(0).Text = Me.ToolTip1.GetToolTip(sender)
    End Sub

    Private Sub ButtonMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMovePrev.MouseLeave, btnOutput.MouseLeave, btnMoveFirst.MouseLeave, btn戻る.MouseLeave, btn削除.MouseLeave, btnImport.MouseLeave, btn新規追加.MouseLeave, btn選択.MouseLeave, btnMoveNext.MouseLeave, btnクリア.MouseLeave, btn登録.MouseLeave, btnMoveLast.MouseLeave, btnUp.MouseLeave, btnDown.MouseLeave, btn問題編集.MouseLeave, btn質問票編集.MouseLeave
        ' On mouse leave, the button is set to LightCyan and the status text is cleared.
        sender.BackColor = System.Drawing.Color.LightCyan
        Me.StatusBar1.Panels(0).Text = ""
    End Sub

End Class
