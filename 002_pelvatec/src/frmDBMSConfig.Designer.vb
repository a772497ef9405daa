Partial Class frmDBMSConfig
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

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDataBaseName As System.Windows.Forms.TextBox
    Friend WithEvents txtPassWord As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtDataSource As System.Windows.Forms.TextBox
    Friend WithEvents btnConnectionTest As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents NpgsqlCommand1 As Npgsql.NpgsqlCommand
    Friend WithEvents btnCreateDB As System.Windows.Forms.Button
    Friend WithEvents btnDropDB As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents btnVacuum As System.Windows.Forms.Button

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDataBaseName = New System.Windows.Forms.TextBox
        Me.txtPassWord = New System.Windows.Forms.TextBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.txtDataSource = New System.Windows.Forms.TextBox
        Me.btnConnectionTest = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.NpgsqlCommand1 = New Npgsql.NpgsqlCommand
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.btnCreateDB = New System.Windows.Forms.Button
        Me.btnDropDB = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnEnd = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.btnVacuum = New System.Windows.Forms.Button
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 16)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "ＷＢＴ用ＤＢ名"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 16)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "パスワード"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 16)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "ＤＢユーザ名"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "サーバ名"
        '
        'txtDataBaseName
        '
        Me.txtDataBaseName.Location = New System.Drawing.Point(120, 112)
        Me.txtDataBaseName.MaxLength = 20
        Me.txtDataBaseName.Name = "txtDataBaseName"
        Me.txtDataBaseName.ReadOnly = True
        Me.txtDataBaseName.Size = New System.Drawing.Size(112, 19)
        Me.txtDataBaseName.TabIndex = 4
        Me.txtDataBaseName.TabStop = False
        Me.txtDataBaseName.Tag = ""
        Me.txtDataBaseName.Text = "nayutadb"
        Me.ToolTip1.SetToolTip(Me.txtDataBaseName, "使用するデータベース名を入力して下さい")
        '
        'txtPassWord
        '
        Me.txtPassWord.Location = New System.Drawing.Point(120, 88)
        Me.txtPassWord.MaxLength = 20
        Me.txtPassWord.Name = "txtPassWord"
        Me.txtPassWord.PasswordChar = "*"c
        Me.txtPassWord.Size = New System.Drawing.Size(112, 19)
        Me.txtPassWord.TabIndex = 3
        Me.txtPassWord.Text = "password"
        Me.ToolTip1.SetToolTip(Me.txtPassWord, "パスワードを入力して下さい")
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(120, 64)
        Me.txtUserName.MaxLength = 20
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(112, 19)
        Me.txtUserName.TabIndex = 2
        Me.txtUserName.Text = "postgres"
        Me.ToolTip1.SetToolTip(Me.txtUserName, "ユーザ名を入力して下さい")
        '
        'txtDataSource
        '
        Me.txtDataSource.Location = New System.Drawing.Point(120, 16)
        Me.txtDataSource.MaxLength = 20
        Me.txtDataSource.Name = "txtDataSource"
        Me.txtDataSource.Size = New System.Drawing.Size(112, 19)
        Me.txtDataSource.TabIndex = 0
        Me.txtDataSource.Text = "localhost"
        Me.ToolTip1.SetToolTip(Me.txtDataSource, "サーバ名を入力して下さい")
        '
        'btnConnectionTest
        '
        Me.btnConnectionTest.BackColor = System.Drawing.Color.LightCyan
        Me.btnConnectionTest.Location = New System.Drawing.Point(24, 176)
        Me.btnConnectionTest.Name = "btnConnectionTest"
        Me.btnConnectionTest.Size = New System.Drawing.Size(184, 23)
        Me.btnConnectionTest.TabIndex = 6
        Me.btnConnectionTest.Text = "接続テスト"
        Me.ToolTip1.SetToolTip(Me.btnConnectionTest, "上記の設定で接続テストを行います")
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 287)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(248, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 21
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Text = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 248
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 16)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "ポート"
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(120, 40)
        Me.txtPort.MaxLength = 20
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(112, 19)
        Me.txtPort.TabIndex = 1
        Me.txtPort.Text = "5432"
        Me.ToolTip1.SetToolTip(Me.txtPort, "ポート番号を入力して下さい")
        '
        'btnCreateDB
        '
        Me.btnCreateDB.BackColor = System.Drawing.Color.LightCyan
        Me.btnCreateDB.Location = New System.Drawing.Point(24, 152)
        Me.btnCreateDB.Name = "btnCreateDB"
        Me.btnCreateDB.Size = New System.Drawing.Size(184, 23)
        Me.btnCreateDB.TabIndex = 5
        Me.btnCreateDB.Text = "ＷＢＴ用データベース作成"
        Me.ToolTip1.SetToolTip(Me.btnCreateDB, "上記設定のデータベースを作成します")
        '
        'btnDropDB
        '
        Me.btnDropDB.BackColor = System.Drawing.Color.LightCyan
        Me.btnDropDB.Location = New System.Drawing.Point(24, 280)
        Me.btnDropDB.Name = "btnDropDB"
        Me.btnDropDB.Size = New System.Drawing.Size(184, 23)
        Me.btnDropDB.TabIndex = 10
        Me.btnDropDB.Text = "ＷＢＴ用データベース削除"
        Me.ToolTip1.SetToolTip(Me.btnDropDB, "上記設定のデータベースを削除します")
        Me.btnDropDB.Visible = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.LightCyan
        Me.btnSave.Location = New System.Drawing.Point(24, 200)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(184, 23)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "上記内容で保存する"
        Me.ToolTip1.SetToolTip(Me.btnSave, "上記の設定を保存します")
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.Color.LightCyan
        Me.btnEnd.Location = New System.Drawing.Point(24, 248)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(184, 23)
        Me.btnEnd.TabIndex = 9
        Me.btnEnd.Text = "メニューに戻る"
        Me.ToolTip1.SetToolTip(Me.btnEnd, "メニューに戻ります")
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'btnVacuum
        '
        Me.btnVacuum.BackColor = System.Drawing.Color.LightCyan
        Me.btnVacuum.Location = New System.Drawing.Point(24, 224)
        Me.btnVacuum.Name = "btnVacuum"
        Me.btnVacuum.Size = New System.Drawing.Size(184, 23)
        Me.btnVacuum.TabIndex = 8
        Me.btnVacuum.Text = "データベース内のデータ整理"
        Me.ToolTip1.SetToolTip(Me.btnVacuum, "データベース内のデータの整理を行います")
        '
        'frmDBMSConfig
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(248, 309)
        Me.Controls.Add(Me.btnVacuum)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnDropDB)
        Me.Controls.Add(Me.btnCreateDB)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.txtDataBaseName)
        Me.Controls.Add(Me.txtPassWord)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.txtDataSource)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btnConnectionTest)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.Name = "frmDBMSConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ＤＢＭＳ設定"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
