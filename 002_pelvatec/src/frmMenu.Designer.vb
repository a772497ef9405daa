Partial Class frmMenu
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnDBMSConfig As System.Windows.Forms.Button
    Friend WithEvents btnContentsEditor As System.Windows.Forms.Button
    Friend WithEvents btnTbl_admin As System.Windows.Forms.Button
    Friend WithEvents btnTbl_tantousya As System.Windows.Forms.Button
    Friend WithEvents btnTbl_user As System.Windows.Forms.Button
    Friend WithEvents btnTbl_bbs As System.Windows.Forms.Button
    Friend WithEvents btnTbl_bbsmail As System.Windows.Forms.Button
    Friend WithEvents btnSeisekiKanri As System.Windows.Forms.Button
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents btnKaitouhyouEditor As System.Windows.Forms.Button
    Friend WithEvents btnVersionInformation As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnDBMSConfig = New System.Windows.Forms.Button()
        Me.btnContentsEditor = New System.Windows.Forms.Button()
        Me.btnTbl_admin = New System.Windows.Forms.Button()
        Me.btnTbl_tantousya = New System.Windows.Forms.Button()
        Me.btnTbl_user = New System.Windows.Forms.Button()
        Me.btnTbl_bbs = New System.Windows.Forms.Button()
        Me.btnTbl_bbsmail = New System.Windows.Forms.Button()
        Me.btnSeisekiKanri = New System.Windows.Forms.Button()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnKaitouhyouEditor = New System.Windows.Forms.Button()
        Me.btnVersionInformation = New System.Windows.Forms.Button()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnDBMSConfig
        '
        Me.btnDBMSConfig.BackColor = System.Drawing.Color.LightCyan
        Me.btnDBMSConfig.Location = New System.Drawing.Point(8, 8)
        Me.btnDBMSConfig.Name = "btnDBMSConfig"
        Me.btnDBMSConfig.Size = New System.Drawing.Size(240, 23)
        Me.btnDBMSConfig.TabIndex = 0
        Me.btnDBMSConfig.Text = "ＤＢＭＳ設定"
        Me.ToolTip1.SetToolTip(Me.btnDBMSConfig, "システムで使用するＤＢＭＳの設定とデータベースの作成等を行います")
        '
        'btnContentsEditor
        '
        Me.btnContentsEditor.BackColor = System.Drawing.Color.LightCyan
        Me.btnContentsEditor.Location = New System.Drawing.Point(8, 104)
        Me.btnContentsEditor.Name = "btnContentsEditor"
        Me.btnContentsEditor.Size = New System.Drawing.Size(240, 23)
        Me.btnContentsEditor.TabIndex = 4
        Me.btnContentsEditor.Text = "ＷＢＴコンテンツ管理"
        Me.ToolTip1.SetToolTip(Me.btnContentsEditor, "ＷＢＴコンテンツの管理を行います")
        '
        'btnTbl_admin
        '
        Me.btnTbl_admin.BackColor = System.Drawing.Color.LightCyan
        Me.btnTbl_admin.Enabled = False
        Me.btnTbl_admin.Location = New System.Drawing.Point(8, 32)
        Me.btnTbl_admin.Name = "btnTbl_admin"
        Me.btnTbl_admin.Size = New System.Drawing.Size(240, 23)
        Me.btnTbl_admin.TabIndex = 1
        Me.btnTbl_admin.Text = "管理者テーブル管理"
        Me.ToolTip1.SetToolTip(Me.btnTbl_admin, "管理者テーブルの管理を行います")
        '
        'btnTbl_tantousya
        '
        Me.btnTbl_tantousya.BackColor = System.Drawing.Color.LightCyan
        Me.btnTbl_tantousya.Location = New System.Drawing.Point(8, 56)
        Me.btnTbl_tantousya.Name = "btnTbl_tantousya"
        Me.btnTbl_tantousya.Size = New System.Drawing.Size(240, 23)
        Me.btnTbl_tantousya.TabIndex = 2
        Me.btnTbl_tantousya.Text = "担当者テーブル管理"
        Me.ToolTip1.SetToolTip(Me.btnTbl_tantousya, "担当者テーブルの管理を行います")
        '
        'btnTbl_user
        '
        Me.btnTbl_user.BackColor = System.Drawing.Color.LightCyan
        Me.btnTbl_user.Location = New System.Drawing.Point(8, 80)
        Me.btnTbl_user.Name = "btnTbl_user"
        Me.btnTbl_user.Size = New System.Drawing.Size(240, 23)
        Me.btnTbl_user.TabIndex = 3
        Me.btnTbl_user.Text = "ユーザテーブル管理"
        Me.ToolTip1.SetToolTip(Me.btnTbl_user, "ユーザテーブルの管理を行います")
        '
        'btnTbl_bbs
        '
        Me.btnTbl_bbs.BackColor = System.Drawing.Color.LightCyan
        Me.btnTbl_bbs.Location = New System.Drawing.Point(248, 8)
        Me.btnTbl_bbs.Name = "btnTbl_bbs"
        Me.btnTbl_bbs.Size = New System.Drawing.Size(240, 23)
        Me.btnTbl_bbs.TabIndex = 5
        Me.btnTbl_bbs.Text = "BBSテーブル管理"
        Me.ToolTip1.SetToolTip(Me.btnTbl_bbs, "BBSテーブルの管理を行います")
        '
        'btnTbl_bbsmail
        '
        Me.btnTbl_bbsmail.BackColor = System.Drawing.Color.LightCyan
        Me.btnTbl_bbsmail.Location = New System.Drawing.Point(248, 32)
        Me.btnTbl_bbsmail.Name = "btnTbl_bbsmail"
        Me.btnTbl_bbsmail.Size = New System.Drawing.Size(240, 23)
        Me.btnTbl_bbsmail.TabIndex = 6
        Me.btnTbl_bbsmail.Text = "BBSメールテーブル管理"
        Me.ToolTip1.SetToolTip(Me.btnTbl_bbsmail, "BBSメールテーブルの管理を行います")
        '
        'btnSeisekiKanri
        '
        Me.btnSeisekiKanri.BackColor = System.Drawing.Color.LightCyan
        Me.btnSeisekiKanri.Location = New System.Drawing.Point(248, 80)
        Me.btnSeisekiKanri.Name = "btnSeisekiKanri"
        Me.btnSeisekiKanri.Size = New System.Drawing.Size(240, 23)
        Me.btnSeisekiKanri.TabIndex = 8
        Me.btnSeisekiKanri.Text = "成績テーブル管理"
        Me.ToolTip1.SetToolTip(Me.btnSeisekiKanri, "成績テーブルの管理を行います")
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.Color.LightCyan
        Me.btnEnd.Location = New System.Drawing.Point(248, 128)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(240, 23)
        Me.btnEnd.TabIndex = 10
        Me.btnEnd.Text = "終了"
        Me.ToolTip1.SetToolTip(Me.btnEnd, "終了します")
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 167)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(496, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 12
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Text = "メッセージ表示エリア"
        Me.StatusBarPanel1.Width = 496
        '
        'btnKaitouhyouEditor
        '
        Me.btnKaitouhyouEditor.BackColor = System.Drawing.Color.LightCyan
        Me.btnKaitouhyouEditor.Location = New System.Drawing.Point(248, 56)
        Me.btnKaitouhyouEditor.Name = "btnKaitouhyouEditor"
        Me.btnKaitouhyouEditor.Size = New System.Drawing.Size(240, 23)
        Me.btnKaitouhyouEditor.TabIndex = 7
        Me.btnKaitouhyouEditor.Text = "回答票テーブル（アンケート）管理"
        Me.ToolTip1.SetToolTip(Me.btnKaitouhyouEditor, "回答票（アンケート）の編集を行います")
        '
        'btnVersionInformation
        '
        Me.btnVersionInformation.BackColor = System.Drawing.Color.LightCyan
        Me.btnVersionInformation.Location = New System.Drawing.Point(248, 104)
        Me.btnVersionInformation.Name = "btnVersionInformation"
        Me.btnVersionInformation.Size = New System.Drawing.Size(240, 23)
        Me.btnVersionInformation.TabIndex = 9
        Me.btnVersionInformation.Text = "バージョン情報"
        Me.ToolTip1.SetToolTip(Me.btnVersionInformation, "バージョン情報を表示します")
        '
        'frmMenu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(496, 189)
        Me.Controls.Add(Me.btnVersionInformation)
        Me.Controls.Add(Me.btnKaitouhyouEditor)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnSeisekiKanri)
        Me.Controls.Add(Me.btnTbl_bbsmail)
        Me.Controls.Add(Me.btnTbl_bbs)
        Me.Controls.Add(Me.btnTbl_user)
        Me.Controls.Add(Me.btnTbl_tantousya)
        Me.Controls.Add(Me.btnTbl_admin)
        Me.Controls.Add(Me.btnContentsEditor)
        Me.Controls.Add(Me.btnDBMSConfig)
        Me.MaximizeBox = False
        Me.Name = "frmMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "pelvatec メニュー"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
