'[name]       frmContentsEditorHeader
'[function]   ＷＢＴコンテンツ管理（tbl_contents_header）
'[version]    1.0
Public Class frmContentsEditorHeader

    Public Sub New()
        ' Passes the table name and its key column to the base constructor before the designer
        ' controls are built.
        MyBase.New("tbl_contents_header", "contents_code")

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    '[name]       btn内容編集_Click
    '[function]   選択しているコンテンツのページ編集画面を表示
    '[version]    1.0
    Private Sub btn内容編集_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn内容編集.Click
        ' Nothing means no row is selected, so the detail form is not opened.
        Dim dr As DataRow = CurrentRow()
        If dr Is Nothing Then
            Exit Sub
        End If
        Dim frm As New frmContentsEditorDetail()

        Cursor = Cursors.WaitCursor
        ' Appending "" turns a DBNull field into an empty string, so each text box can take it.
        frm.txtContents_code.Text = dr("contents_code") & ""
        frm.txtContents_name.Text = dr("contents_name") & ""
        frm.txtCategory1.Text = dr("category1") & ""
        frm.txtCategory2.Text = dr("category2") & ""
        frm.txtCategory3.Text = dr("category3") & ""
        frm.txtCopyright.Text = dr("copyright") & ""
        frm.txtNaiyo.Text = dr("naiyo") & ""

        ' ShowDialog blocks until the detail form closes, so the wait cursor stays on for that
        ' whole time.
        frm.ShowDialog()
        Cursor = Cursors.Default
    End Sub

    '[name]       btn検索_Click
    '[function]   コンテンツ検索画面で選んだコンテンツに移動
    '[version]    1.0
    Private Sub btn検索_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn検索.Click
        Dim frmContentsKensaku As New frmContentsKensaku()

        If frmContentsKensaku.ShowDialog(Me) = DialogResult.OK Then
            ' The chosen code comes from column 0 of the search grid's current row, trimmed before
            ' it is compared.
            Dim strCode As String = Trim(frmContentsKensaku.grdResult(frmContentsKensaku.grdResult.CurrentRowIndex, 0))
            ' The loop walks DefaultView rather than the table, so i matches the row order the
            ' grid shows; if no code matches, the selection stays as it was.
            For i As Integer = 0 To dtTable.DefaultView.Count - 1
                If dtTable.DefaultView(i)("contents_code") = strCode Then
                    grdResult.CurrentRowIndex = i
                    Exit For
                End If
            Next
        End If
    End Sub

End Class
