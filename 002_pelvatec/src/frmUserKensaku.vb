' Runs a user search dialog over tbl_user. The search button builds a parameterized SELECT from
' two optional text boxes, fills the bound dataset through GridUpdate, and shows "position /
' count" in a label. The navigation buttons move the grid's current row, and the
' CurrentCellChanged handler keeps that label in step. Choosing a row, by button or double-click,
' closes the form with DialogResult OK while the row stays current in the bound dataset. Shared
' focus and hover handlers copy each control's tooltip into the status bar.
Imports System
Imports System.Windows.Forms

Public Class frmUserKensaku

#Region "タイマー処理"

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The second status panel acts as a clock, rewritten with the current time on every tick.
        StatusBar1.Panels(1).Text = DateTime.Now()
    End Sub

#End Region

#Region "検索実行ボタンイベント"

    Private Sub btn検索_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn検索.Click
        Dim strSQL As String
        Dim strWhere As String
        Dim Db As DataBaseAccess

        Cursor.Current = Cursors.WaitCursor

        StatusBar1.Panels(0).Text = "検索中です。しばらくお待ち下さい..."

        ' Emptying the table first means the grid shows only this search's rows and not rows left
        ' over from an earlier search.
        DsNayutadb1.tbl_user.Clear()

        strSQL = "SELECT * FROM tbl_user"

        strWhere = ""

        Db = New DataBaseAccess(strConnectionString)

        If txtKensaku1.Text <> "" Then
            ' Each condition starts with " AND ", which is five characters. Those five characters
            ' are stripped again when the WHERE clause is assembled.
            strWhere = strWhere & " AND user_code LIKE @user_code"
            ' The value is bound as a parameter, not spliced into the SQL. Trailing "%" makes this
            ' a prefix match, so "A1" matches "A100" but not "BA1".
            Db.DataAdapter.SelectCommand.Parameters.Add("@user_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = Trim(txtKensaku1.Text) & "%"
        End If

        If txtKensaku2.Text <> "" Then
            strWhere = strWhere & " AND user_name LIKE @user_name"
            ' Wrapping in "%" on both sides matches the text anywhere in the name.
            Db.DataAdapter.SelectCommand.Parameters.Add("@user_name", NpgsqlTypes.NpgsqlDbType.Varchar).Value = "%" & Trim(txtKensaku2.Text) & "%"
        End If

        If strWhere <> "" Then
            ' Right drops the first five characters. For example, " AND user_code LIKE @user_code
            ' AND user_name LIKE @user_name" becomes "user_code LIKE @user_code AND user_name LIKE
            ' @user_name".
            strSQL = strSQL & " WHERE " & Microsoft.VisualBasic.Right(strWhere, Len(strWhere) - 5)
        End If

        strSQL = strSQL & " ORDER BY user_code ASC"

        Try
            Db.DataAdapter.SelectCommand.CommandText = strSQL
            ' The fill is passed to GridUpdate as a delegate instead of being run here.
            GridUpdate(grdResult, DsNayutadb1, "tbl_user", Sub() Db.DataAdapter.Fill(DsNayutadb1, "tbl_user"))
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        StatusBar1.Panels(0).Text = ""

        Cursor.Current = Cursors.Default
        ' Position is zero-based, so one is added for display. The TriState flags give grouped
        ' digits, so 1234 rows show as "1,234".
        lblDataCount.Text = FormatNumber(Me.BindingContext(DsNayutadb1, "tbl_user").Position + 1, 0, TriState.True, TriState.True, TriState.True) & " / " & FormatNumber(Me.BindingContext(DsNayutadb1, "tbl_user").Count, 0, TriState.True, TriState.True, TriState.True)

    End Sub

#End Region

#Region "レコード移動ボタン群"

    Private Sub btnMoveFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveFirst.Click

        ' A negative row index means the grid has no rows, so there is nothing to move to.
        If grdResult.CurrentRowIndex < 0 Then
            'データなし
            Exit Sub
        End If

        If grdResult.CurrentRowIndex > 0 Then
            grdResult.CurrentRowIndex = 0
        Else
            ' If the row is already first, the index does not change and the grid raises no
            ' CurrentCellChanged event. Calling the handler directly still refreshes the count
            ' label.
            grdResult_CurrentCellChanged(sender, e)
        End If

    End Sub

    Private Sub btnMovePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMovePrev.Click

        If grdResult.CurrentRowIndex < 0 Then
            Exit Sub
        End If

        If grdResult.CurrentRowIndex > 0 Then
            grdResult.CurrentRowIndex -= 1
        Else
            grdResult_CurrentCellChanged(sender, e)
        End If
    End Sub

    Private Sub btnMoveNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveNext.Click

        If grdResult.CurrentRowIndex < 0 Then
            Exit Sub
        End If


        ' The last valid index is the table's row count minus one. With 5 rows, the button stops
        ' at index 4 and only refreshes the label.
        If grdResult.CurrentRowIndex < DsNayutadb1.tbl_user.Count - 1 Then
            grdResult.CurrentRowIndex += 1
        Else
            grdResult_CurrentCellChanged(sender, e)
        End If

    End Sub

    Private Sub btnMoveLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveLast.Click

        If grdResult.CurrentRowIndex < 0 Then
            Exit Sub
        End If


        If grdResult.CurrentRowIndex <> DsNayutadb1.tbl_user.Count - 1 Then
            grdResult.CurrentRowIndex = DsNayutadb1.tbl_user.Count - 1
        Else
            grdResult_CurrentCellChanged(sender, e)
        End If

    End Sub

#End Region

#Region "画面クリアボタンイベント"

    Private Sub btnクリア_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnクリア.Click

        txtKensaku1.Text = ""
        txtKensaku2.Text = ""

        ' Clearing the dataset does not go through the grid's cell-change path, so the count label
        ' is reset by hand.
        DsNayutadb1.Clear()

        lblDataCount.Text = "0 / 0"

        txtKensaku1.Select()

    End Sub

#End Region

#Region "グリッドイベント"

    Private Sub grdResult_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdResult.CurrentCellChanged
        lblDataCount.Text = FormatNumber(Me.BindingContext(DsNayutadb1, "tbl_user").Position + 1, 0, TriState.True, TriState.True, TriState.True) & " / " & FormatNumber(Me.BindingContext(DsNayutadb1, "tbl_user").Count, 0, TriState.True, TriState.True, TriState.True)
    End Sub

    Private Sub grdResult_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdResult.DoubleClick
        ' Double-click reuses the select logic, including its empty-grid check.
        btn選択_Click(sender, e)
    End Sub

#End Region

#Region "戻るボタンイベント"

    Private Sub btnキャンセル_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnキャンセル.Click

        Me.Cursor = Cursors.WaitCursor

        Close()

        Me.Cursor = Cursors.Default

    End Sub

#End Region

#Region "選択ボタンイベント"

    Private Sub btn選択_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn選択.Click

        If grdResult.CurrentRowIndex < 0 Then
            'データなし
            Exit Sub
        End If

        ' Setting DialogResult before Close lets a caller that opened the form modally see OK. The
        ' cancel button only closes the form.
        DialogResult = DialogResult.OK
        Close()

    End Sub

#End Region

#Region "共通処理"

    Private Sub ShowMessage(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles btnキャンセル.GotFocus, _
                     btn検索.GotFocus, _
                     btnクリア.GotFocus, _
                     btnMoveFirst.GotFocus, _
                     btnMoveLast.GotFocus, btnMoveNext.GotFocus, btnMovePrev.GotFocus, btn選択.GotFocus, txtKensaku1.GotFocus, txtKensaku2.GotFocus
        ' The status bar shows the tooltip text of whichever control gains focus.
        StatusBar1.Panels(0).Text = ToolTip1.GetToolTip(sender)
    End Sub

    Private Sub ClearMessage(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles btnキャンセル.Leave, _
                     btn検索.Leave, _
                     btnクリア.Leave, _
                     btnMoveFirst.Leave, _
                     btnMoveLast.Leave, btnMoveNext.Leave, btnMovePrev.Leave, btn選択.Leave, txtKensaku1.Leave, txtKensaku2.Leave
        ' The sender is late-bound, which works for both the buttons and the text boxes this
        ' handler serves. Trimming on Leave strips surrounding spaces from search text before a
        ' search uses it.
        sender.text = Trim(sender.text)
        StatusBar1.Panels(0).Text = ""
    End Sub

    Private Sub ButtonMouseHover(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles btnキャンセル.MouseHover, _
                     btn検索.MouseHover, _
                     btnクリア.MouseHover, _
                     btnMoveFirst.MouseHover, _
                     btnMoveLast.MouseHover, btnMoveNext.MouseHover, btnMovePrev.MouseHover, btn選択.MouseHover
        ' The hover colour is undone by ButtonMouseLeave, which sets LightCyan and clears the
        ' status text.
        sender.BackColor = System.Drawing.Color.Moccasin
        StatusBar1.Panels(0).Text = ToolTip1.GetToolTip(sender)
    End Sub

    Private Sub ButtonMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles btnキャンセル.MouseLeave, _
                     btn検索.MouseLeave, _
                     btnクリア.MouseLeave, _
                     btnMoveFirst.MouseLeave, _
                     btnMoveLast.MouseLeave, btnMoveNext.MouseLeave, btnMovePrev.MouseLeave, btn選択.MouseLeave
        sender.BackColor = System.Drawing.Color.LightCyan
        StatusBar1.Panels(0).Text = ""
    End Sub

#End Region

End Class
