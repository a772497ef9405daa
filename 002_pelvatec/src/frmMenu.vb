''' <summary>
''' Works as the main menu. On load and on every activation it builds a connection string from
''' shared settings and test-opens the database, and it enables seven data-related buttons only when
''' that open succeeds. Each screen button hides the menu, shows its form modally, and then shows
''' the menu again, with a wait cursor set around the switch. Handlers shared by all eleven buttons
''' copy a button's tooltip into the first status bar panel on focus or hover, and clear it on focus
''' loss or mouse leave.
''' </summary>
Public Class frmMenu

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    '[name]       frmMenu_Load
    '[function]   このフォームのロード時の処理
    '[version]    1.0
    Private Sub frmMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '**********************************************************************
        '* データベース接続可能チェック
        '**********************************************************************

        strConnectionString = "Server=" & Server & " ;Port=" & Port & ";User Id=" & UserId & ";Password=" & Password & ";Database=" & Database & ";Encoding=" & Encoding & ";"

        ' The connection string is rebuilt on every call from the current Server, Port, UserId,
        ' Password, Database and Encoding values, so values changed elsewhere are used at the next
        ' load or activation.
        Dim dba As New DataBaseAccess(strConnectionString)

        Try
            ' Opening the connection is the whole test: any exception, whatever its cause, goes to
            ' the Catch and disables the buttons.
            dba.Connection.Open()

            ' Only these seven buttons depend on the result. The settings, admin, version and end
            ' buttons are not touched here, so a failed test does not disable the settings screen.
            btnContentsEditor.Enabled = True
            btnTbl_tantousya.Enabled = True
            btnTbl_user.Enabled = True
            btnTbl_bbs.Enabled = True
            btnTbl_bbsmail.Enabled = True
            btnKaitouhyouEditor.Enabled = True
            btnSeisekiKanri.Enabled = True
        Catch ex As Exception
            ' The exception is dropped without a message, so the disabled buttons are the only
            ' sign that the database could not be reached.
            btnContentsEditor.Enabled = False
            btnTbl_tantousya.Enabled = False
            btnTbl_user.Enabled = False
            btnTbl_bbs.Enabled = False
            btnTbl_bbsmail.Enabled = False
            btnKaitouhyouEditor.Enabled = False
            btnSeisekiKanri.Enabled = False
        Finally
            ' This runs on both paths, so Close is called whether Open succeeded or threw.
            dba.Close()

        End Try
    End Sub

    '[name]       frmMenu_Activated
    '[function]   このフォームのアクティベート時の処理
    '[version]    1.0
    Private Sub frmMenu_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'ロード時の処理と同じ
        frmMenu_Load(sender, e)
    End Sub

    '[name]       btnDBMSConfig_Click
    '[function]   btnDBMSConfigがクリックされたときの処理
    '[version]    1.0
    Private Sub btnDBMSConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDBMSConfig.Click

        Dim frmDBMSConfig As New frmDBMSConfig

        'フォームを表示
        Me.Cursor = Cursors.WaitCursor
        ' The menu is hidden while the modal form is open and is shown again only after ShowDialog
        ' returns, so one screen is visible at a time.
        Me.Hide()
        ' ShowDialog blocks until the settings form closes, and the wait cursor set above stays on
        ' the hidden menu for that whole time.
        frmDBMSConfig.ShowDialog()
        ' The connection is tested again here (Activated is not raised on every platform when the
        ' menu is shown again), so changes made in the DBMS settings screen enable or disable the
        ' buttons right away.
        frmMenu_Load(sender, e)
        Me.Show()

        ' The cursor is reset only after the menu has been re-tested and is visible again.
        Me.Cursor = Cursors.Default

    End Sub

    '[name]       btnContentsEditor_Click
    '[function]   btnContentsEditorがクリックされたときの処理
    '[version]    1.0
    Private Sub btnContentsEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContentsEditor.Click

        ' This uses the same hide, modal show and re-show steps as the settings button but does no
        ' explicit re-test. Any re-test comes from the Activated handler.
        Dim frmContentsEditorHeader As New frmContentsEditorHeader

        'フォームの表示
        Me.Cursor = Cursors.WaitCursor
        Me.Hide()
        frmContentsEditorHeader.ShowDialog()
        Me.Show()

        Me.Cursor = Cursors.Default
    End Sub

    '[name]       btnTbl_admin_Click
    '[function]   admin画面を表示
    '[version]    1.0
    Private Sub btnTbl_admin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTbl_admin.Click

        ' The admin button is outside the connection check, so this screen can be opened even when
        ' the last test failed.
        Dim frmAdmin As New frmAdmin

        'フォームの表示
        Me.Cursor = Cursors.WaitCursor
        Me.Hide()
        frmAdmin.ShowDialog()
        Me.Show()

        Me.Cursor = Cursors.Default

    End Sub

    '[name]       btnTbl_tantousya_Click
    '[function]   担当者管理画面を表示
    '[version]    1.0
    Private Sub btnTbl_tantousya_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTbl_tantousya.Click

        ' This is reachable only while the last connection test succeeded, because a failed test
        ' disables the button.
        Dim frmTantousya As New frmTantousya

        'フォームの表示
        Me.Cursor = Cursors.WaitCursor
        Me.Hide()
        frmTantousya.ShowDialog()
        Me.Show()

        Me.Cursor = Cursors.Default
    End Sub

    '[name]       btnTbl_user_Click
    '[function]   user管理画面を表示
    '[version]    1.0
    Private Sub btnTbl_user_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTbl_user.Click

        ' The same modal pattern is used. The menu returns and the cursor resets only after the
        ' user screen closes.
        Dim frmUser As New frmUser

        'フォームの表示
        Me.Cursor = Cursors.WaitCursor
        Me.Hide()
        frmUser.ShowDialog()
        Me.Show()
        Me.Cursor = Cursors.Default

    End Sub

    '[name]       btnTbl_bbs_Click
    '[function]   BBS管理画面を表示
    '[version]    1.0
    Private Sub btnTbl_bbs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTbl_bbs.Click

        ' The BBS screen opens modally, and the menu stays hidden until it closes.
        Dim frmBbs As New frmBbs

        'フォームの表示
        Me.Cursor = Cursors.WaitCursor
        Me.Hide()
        frmBbs.ShowDialog()
        Me.Show()

        Me.Cursor = Cursors.Default
    End Sub

    '[name]       btnTbl_bbsmail_Click
    '[function]   BBSメール管理画面を表示
    '[version]    1.0
    Private Sub btnTbl_bbsmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTbl_bbsmail.Click

        ' A new form instance is created on each click, so nothing carries over from an earlier
        ' visit through this menu.
        Dim frmBbsmail As New frmBbsmail

        'フォームの表示
        Me.Cursor = Cursors.WaitCursor
        Me.Hide()
        frmBbsmail.ShowDialog()
        Me.Show()

        Me.Cursor = Cursors.Default
    End Sub

    '[name]       btnKaitouhyouEditor_Click
    '[function]   回答票管理画面を表示
    '[version]    1.0
    Private Sub btnKaitouhyouEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKaitouhyouEditor.Click

        ' The answer sheet screen is enabled only while the database test passes.
        Dim frmKaitouhyou As New frmKaitouhyou

        'フォームの表示
        Me.Cursor = Cursors.WaitCursor
        Me.Hide()
        frmKaitouhyou.ShowDialog()
        Me.Show()

        Me.Cursor = Cursors.Default
    End Sub

    '[name]       btnSeisekiKanri_Click
    '[function]   成績管理画面を表示
    '[version]    1.0
    Private Sub btnSeisekiKanri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeisekiKanri.Click

        ' The grade screen follows the same hide, ShowDialog and Show order as the other screens.
        Dim frmSeiseki As New frmSeiseki

        'フォームの表示
        Me.Cursor = Cursors.WaitCursor
        Me.Hide()
        frmSeiseki.ShowDialog()
        Me.Show()

        Me.Cursor = Cursors.Default
    End Sub

    '[name]       btnVersionInformation_Click
    '[function]   バージョン情報を表示
    '[version]    1.0
    Private Sub btnVersionInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVersionInformation.Click

        ' Unlike the other screens, this one keeps the menu visible and leaves the cursor
        ' unchanged while the version form is shown modally.
        Dim frmVerInfo As New frmVerInfo

        'フォームの表示
        frmVerInfo.ShowDialog()

    End Sub

    '[name]       btnEnd_Click
    '[function]   メニューを閉じる
    '[version]    1.0
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        'このフォームを閉じる
        Me.Cursor = Cursors.WaitCursor
        ' Close is called with the wait cursor set, and the reset below runs after Close returns.
        Me.Close()

        Me.Cursor = Cursors.Default
    End Sub

    '[name]       ShowMessage
    '[function]   ツールチップテキストの取得
    '[version]    1.0
    Private Sub ShowMessage(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDBMSConfig.GotFocus, btnContentsEditor.GotFocus, btnTbl_admin.GotFocus, btnTbl_tantousya.GotFocus, btnTbl_user.GotFocus, btnTbl_bbs.GotFocus, btnTbl_bbsmail.GotFocus, btnSeisekiKanri.GotFocus, btnKaitouhyouEditor.GotFocus, btnEnd.GotFocus, btnVersionInformation.GotFocus
        ' The sender is the button that received focus, and its tooltip text becomes the status
        ' bar message.
        StatusBar1.Panels(0).Text = ToolTip1.GetToolTip(sender)
    End Sub

    '[name]       ClearMessage
    '[function]   ツールチップテキストの取得を解除
    '[version]    1.0
    Private Sub ClearMessage(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDBMSConfig.LostFocus, btnContentsEditor.LostFocus, btnTbl_admin.LostFocus, btnTbl_tantousya.LostFocus, btnTbl_user.LostFocus, btnTbl_bbs.LostFocus, btnTbl_bbsmail.LostFocus, btnSeisekiKanri.LostFocus, btnKaitouhyouEditor.LostFocus, btnEnd.LostFocus, btnVersionInformation.LostFocus
        ' Because sender is typed Object, Text is resolved late-bound at run time. Each loss of
        ' focus trims leading and trailing spaces from the button caption.
        sender.text = Trim(sender.text)
        StatusBar1.Panels(0).Text = ""
    End Sub

    '[name]       ButtonMouseHover
    '[function]   マウスオーバー時の処理
    '[version]    1.0
    Private Sub ButtonMouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDBMSConfig.MouseHover, btnContentsEditor.MouseHover, btnTbl_admin.MouseHover, btnTbl_tantousya.MouseHover, btnTbl_user.MouseHover, btnTbl_bbs.MouseHover, btnTbl_bbsmail.MouseHover, btnSeisekiKanri.MouseHover, btnKaitouhyouEditor.MouseHover, btnEnd.MouseHover, btnVersionInformation.MouseHover
        ' Hover highlights the button and shows the same tooltip message that focus does, so mouse
        ' and keyboard users see the same hint.
        sender.BackColor = Color.Moccasin
        StatusBar1.Panels(0).Text = ToolTip1.GetToolTip(sender)
    End Sub

    '[name]       ButtonMouseLeave
    '[function]   マウスオーバー解除時の処理
    '[version]    1.0
    Private Sub ButtonMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDBMSConfig.MouseLeave, btnContentsEditor.MouseLeave, btnTbl_admin.MouseLeave, btnTbl_tantousya.MouseLeave, btnTbl_user.MouseLeave, btnTbl_bbs.MouseLeave, btnTbl_bbsmail.MouseLeave, btnSeisekiKanri.MouseLeave, btnKaitouhyouEditor.MouseLeave, btnEnd.MouseLeave, btnVersionInformation.MouseLeave
        ' Leaving resets the background to LightCyan and clears the panel, which also clears a
        ' message that was set by a button that still has focus.
        sender.BackColor = Color.LightCyan
        StatusBar1.Panels(0).Text = ""
    End Sub


End Class
