Imports Npgsql

''' <summary>
''' テーブル管理画面の共通部分。表を一覧に出し、一覧で編集した行を登録・更新で保存する。
''' ページを受け取る画面（質問票・回答票）は、そのページの行だけを表示する。
''' </summary>
Public Class frmTableEditor

    ''' <summary>
    ''' Table name, put straight into the SELECT and also used as the DataTable name and window
    ''' title.
    ''' </summary>
    Private strTableName As String
    ''' <summary>
    ''' Comma-separated column list appended as is after ORDER BY, so grid rows come in that order.
    ''' </summary>
    Private strOrderBy As String
    ''' <summary>
    ''' When True, the list is filtered by the page boxes, and new rows take their values on save.
    ''' </summary>
    Private isPage As Boolean
    ''' <summary>
    ''' Kept from load for saving and deleting; its adapter's write commands come from the command
    ''' builder made in Load.
    ''' </summary>
    Private Db As DataBaseAccess
    Protected dtTable As DataTable

    Public Sub New(ByVal TableName As String, ByVal OrderBy As String, Optional ByVal Page As Boolean = False)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        strTableName = TableName
        strOrderBy = OrderBy
        isPage = Page
        grpPage.Visible = Page
        Me.Text = TableName & " 管理"
    End Sub

    '[name]       frmTableEditor_Load
    '[function]   一覧の読み込み
    '[version]    1.0
    Private Sub frmTableEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSQL As String

        Cursor.Current = Cursors.WaitCursor
        StatusBar1.Panels(0).Text = "検索中です。しばらくお待ち下さい..."

        Db = New DataBaseAccess(strConnectionString)
        ' Each load makes a fresh table, so rows from an earlier load are not kept.
        dtTable = New DataTable(strTableName)

        strSQL = "SELECT * FROM " & strTableName
        ' The page box values are read at load time, so they must be set before the form loads.
        If isPage Then
            strSQL = strSQL & " WHERE contents_code = @contents_code AND seqno = @seqno"
            Db.DataAdapter.SelectCommand.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = txtContents_code.Text
            Db.DataAdapter.SelectCommand.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Unknown).Value = txtSeqno.Text
        End If
        strSQL = strSQL & " ORDER BY " & strOrderBy

        Try
            Db.DataAdapter.SelectCommand.CommandText = strSQL
            Db.DataAdapter.Fill(dtTable)
            ' 登録・更新と削除の SQL は一覧の SELECT から作る
            Dim cb As New NpgsqlCommandBuilder(Db.DataAdapter)
            grdResult.DataSource = dtTable
            StatusBar1.Panels(0).Text = dtTable.Rows.Count & " 件"
        Catch ex As Exception
            StatusBar1.Panels(0).Text = ""
            MsgBox("エラーが発生しました。" _
                   & "エラーの内容は以下の通りです。" & vbCrLf & vbCrLf _
                   & Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation, "エラー発生")
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    '[name]       btn登録更新_Click
    '[function]   一覧で追加・変更・削除した行を保存
    '[version]    1.0
    Private Sub btn登録更新_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn登録更新.Click
        Dim dtNow As DateTime = Now
        Dim strNow As String = Format(dtNow, "yyyy/MM/dd HH:mm:ss.fff")
        Dim intAdded As Integer = 0

        ' Commits the edit still open in the grid so that row's state is Added or Modified before
        ' the loop checks it.
        grdResult.BindingContext(dtTable).EndCurrentEdit()

        Try
            For Each dr As DataRow In dtTable.Rows
                If dr.RowState = DataRowState.Added Then
                    If isPage Then
                        dr("contents_code") = txtContents_code.Text
                        dr("seqno") = txtSeqno.Text
                    End If
                    ' touroku_nichiji is part of some tables' keys, so each new row gets its own.
                    dr("touroku_nichiji") = Format(dtNow.AddMilliseconds(intAdded), "yyyy/MM/dd HH:mm:ss.fff")
                    intAdded += 1
                End If
                ' Deleted rows match neither state and are skipped, so no column of a deleted row
                ' is read or set.
                If dr.RowState = DataRowState.Added Or dr.RowState = DataRowState.Modified Then
                    dr("koushin_nichiji") = strNow
                End If
            Next

            ' One call sends inserts, updates and deletes by row state; if it throws, the
            ' timestamps already set stay in the table.
            Db.DataAdapter.Update(dtTable)
            StatusBar1.Panels(0).Text = "保存しました。"
        Catch ex As Exception
            MsgBox("エラーが発生しました。" _
                   & "エラーの内容は以下の通りです。" & vbCrLf & vbCrLf _
                   & Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation, "エラー発生")
        End Try
    End Sub

    '[name]       btn削除_Click
    '[function]   選択している行を削除
    '[version]    1.0
    Private Sub btn削除_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn削除.Click
        Dim dr As DataRow = CurrentRow()
        If dr Is Nothing Then
            Exit Sub
        End If

        ' No is the default button, so pressing Enter alone does not delete.
        If MsgBox("選択している行を削除します。よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "削除確認") = MsgBoxResult.No Then
            Exit Sub
        End If

        Try
            dr.Delete()
            ' Only this row is passed to Update, so other unsaved edits in the grid stay pending.
            Db.DataAdapter.Update(New DataRow() {dr})
            StatusBar1.Panels(0).Text = "削除しました。"
        Catch ex As Exception
            MsgBox("エラーが発生しました。" _
                   & "エラーの内容は以下の通りです。" & vbCrLf & vbCrLf _
                   & Err.Number & ":" & Err.Description, MsgBoxStyle.Exclamation, "エラー発生")
        End Try
    End Sub

    '[name]       CurrentRow
    '[function]   一覧で選択している行（行がなければ Nothing）
    '[version]    1.0
    Protected Function CurrentRow() As DataRow
        ' The index is looked up in the table's default view, which the grid shows; an index at or
        ' past its count gives Nothing.
        If grdResult.CurrentRowIndex < 0 Or grdResult.CurrentRowIndex >= dtTable.DefaultView.Count Then
            Return Nothing
        End If
        Return dtTable.DefaultView(grdResult.CurrentRowIndex).Row
    End Function

    '[name]       btnキャンセル_Click
    '[function]   画面を閉じる
    '[version]    1.0
    Private Sub btnキャンセル_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnキャンセル.Click
        ' Nothing is saved here, so edits not sent by 登録更新 are not written.
        Me.Close()
    End Sub

End Class
