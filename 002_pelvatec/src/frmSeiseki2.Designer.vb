Partial Class frmSeiseki2
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナでサポートされているコード "

    '*****************************************************
    '  機能： フォームが使用しているリソースを解放する
    '
    '  引数： disposing As Boolean
    '  備考：
    '*****************************************************
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '*****************************************************
    '  機能： デザイナ サポートに必要なメソッド - この部分の内容は、
    '          コード エディタを使用して変更しないでください。
    '
    '  引数： なし
    '  備考：
    '*****************************************************
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtTourokusya_name As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtTensu As System.Windows.Forms.TextBox
    Friend WithEvents grdResult As ResultGrid
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents lblDataCount As System.Windows.Forms.Label
    Friend WithEvents txtMondai_bangou As System.Windows.Forms.TextBox
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btn新規追加 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnクリア As System.Windows.Forms.Button
    Friend WithEvents btn戻る As System.Windows.Forms.Button
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btn削除 As System.Windows.Forms.Button
    Friend WithEvents txtKaisu As System.Windows.Forms.TextBox
    Friend WithEvents btn選択 As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtCategory2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents txtDNaiyo As System.Windows.Forms.TextBox
    Friend WithEvents txtCategory1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCategory3 As System.Windows.Forms.TextBox
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnMovePrev As System.Windows.Forms.Button
    Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents txtCopyright As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents txtNaiyo As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnMoveFirst As System.Windows.Forms.Button
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents btnMoveNext As System.Windows.Forms.Button
    Friend WithEvents txtDContents_name As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents txtSeqno As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents btnMoveLast As System.Windows.Forms.Button
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn登録 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtContents_name As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnUser_kensaku As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtTouroku_Nichiji As System.Windows.Forms.TextBox
    Friend WithEvents txtTourokusya_code As System.Windows.Forms.TextBox
    Friend WithEvents dsnayutadb1 As pelvatec.dsNayutadb
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents txtKoushin_nichiji As System.Windows.Forms.TextBox
    Friend WithEvents txtKoushinsya_code As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents txtKoushinsya_name As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtContents_code As System.Windows.Forms.TextBox
    Friend WithEvents txtUser_code As System.Windows.Forms.TextBox
    Friend WithEvents txtUser_name As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    ' メモ : 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して変更できます。  
    ' コード エディタを使って変更しないでください。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.dsnayutadb1 = New pelvatec.dsNayutadb
        Me.btn戻る = New System.Windows.Forms.Button
        Me.btnOutput = New System.Windows.Forms.Button
        Me.btnMoveNext = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnMoveFirst = New System.Windows.Forms.Button
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn削除 = New System.Windows.Forms.Button
        Me.btnMoveLast = New System.Windows.Forms.Button
        Me.btnMovePrev = New System.Windows.Forms.Button
        Me.btnImport = New System.Windows.Forms.Button
        Me.btn新規追加 = New System.Windows.Forms.Button
        Me.btn選択 = New System.Windows.Forms.Button
        Me.btnクリア = New System.Windows.Forms.Button
        Me.txtContents_name = New System.Windows.Forms.TextBox
        Me.txtContents_code = New System.Windows.Forms.TextBox
        Me.txtCategory2 = New System.Windows.Forms.TextBox
        Me.txtCategory1 = New System.Windows.Forms.TextBox
        Me.txtCategory3 = New System.Windows.Forms.TextBox
        Me.txtCopyright = New System.Windows.Forms.TextBox
        Me.txtNaiyo = New System.Windows.Forms.TextBox
        Me.txtDContents_name = New System.Windows.Forms.TextBox
        Me.txtDNaiyo = New System.Windows.Forms.TextBox
        Me.txtTensu = New System.Windows.Forms.TextBox
        Me.txtMondai_bangou = New System.Windows.Forms.TextBox
        Me.btn登録 = New System.Windows.Forms.Button
        Me.txtKaisu = New System.Windows.Forms.TextBox
        Me.txtUser_code = New System.Windows.Forms.TextBox
        Me.btnUser_kensaku = New System.Windows.Forms.Button
        Me.lblDataCount = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSeqno = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.grdResult = New ResultGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtUser_name = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtTourokusya_name = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtKoushinsya_name = New System.Windows.Forms.TextBox
        Me.txtKoushinsya_code = New System.Windows.Forms.TextBox
        Me.txtKoushin_nichiji = New System.Windows.Forms.TextBox
        Me.txtTourokusya_code = New System.Windows.Forms.TextBox
        Me.txtTouroku_Nichiji = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        CType(Me.dsnayutadb1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'dsnayutadb1
        '
        Me.dsnayutadb1.DataSetName = "dsnayutadb"
        Me.dsnayutadb1.Locale = New System.Globalization.CultureInfo("ja-JP")
        '
        'btn戻る
        '
        Me.btn戻る.BackColor = System.Drawing.Color.LightCyan
        Me.btn戻る.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn戻る.Location = New System.Drawing.Point(832, 567)
        Me.btn戻る.Name = "btn戻る"
        Me.btn戻る.Size = New System.Drawing.Size(80, 64)
        Me.btn戻る.TabIndex = 181
        Me.btn戻る.Text = "戻る"
        Me.ToolTip1.SetToolTip(Me.btn戻る, "元の画面に戻ります")
        '
        'btnOutput
        '
        Me.btnOutput.BackColor = System.Drawing.Color.LightCyan
        Me.btnOutput.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOutput.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOutput.Location = New System.Drawing.Point(496, 567)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(80, 64)
        Me.btnOutput.TabIndex = 179
        Me.btnOutput.Text = "エクスポート"
        Me.ToolTip1.SetToolTip(Me.btnOutput, "現在表示されているデータをファイルに出力します")
        '
        'btnMoveNext
        '
        Me.btnMoveNext.BackColor = System.Drawing.Color.LightCyan
        Me.btnMoveNext.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMoveNext.Location = New System.Drawing.Point(88, 567)
        Me.btnMoveNext.Name = "btnMoveNext"
        Me.btnMoveNext.Size = New System.Drawing.Size(40, 34)
        Me.btnMoveNext.TabIndex = 173
        Me.btnMoveNext.Text = ">"
        Me.ToolTip1.SetToolTip(Me.btnMoveNext, "次のデータに移動します")
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'btnMoveFirst
        '
        Me.btnMoveFirst.BackColor = System.Drawing.Color.LightCyan
        Me.btnMoveFirst.Location = New System.Drawing.Point(8, 567)
        Me.btnMoveFirst.Name = "btnMoveFirst"
        Me.btnMoveFirst.Size = New System.Drawing.Size(40, 34)
        Me.btnMoveFirst.TabIndex = 171
        Me.btnMoveFirst.Text = "|<"
        Me.ToolTip1.SetToolTip(Me.btnMoveFirst, "先頭のデータに移動します")
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel2.Text = "yyyy/MM/dd hh:mm:ss"
        Me.StatusBarPanel2.Width = 150
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 639)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(920, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 183
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Text = "メッセージ表示"
        Me.StatusBarPanel1.Width = 770
        '
        'btn削除
        '
        Me.btn削除.BackColor = System.Drawing.Color.LightCyan
        Me.btn削除.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn削除.Location = New System.Drawing.Point(336, 567)
        Me.btn削除.Name = "btn削除"
        Me.btn削除.Size = New System.Drawing.Size(80, 64)
        Me.btn削除.TabIndex = 177
        Me.btn削除.Text = "削除"
        Me.ToolTip1.SetToolTip(Me.btn削除, "選択された行のデータを削除します")
        '
        'btnMoveLast
        '
        Me.btnMoveLast.BackColor = System.Drawing.Color.LightCyan
        Me.btnMoveLast.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMoveLast.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMoveLast.Location = New System.Drawing.Point(128, 567)
        Me.btnMoveLast.Name = "btnMoveLast"
        Me.btnMoveLast.Size = New System.Drawing.Size(40, 34)
        Me.btnMoveLast.TabIndex = 174
        Me.btnMoveLast.Text = ">|"
        Me.ToolTip1.SetToolTip(Me.btnMoveLast, "最後のデータに移動します")
        '
        'btnMovePrev
        '
        Me.btnMovePrev.BackColor = System.Drawing.Color.LightCyan
        Me.btnMovePrev.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMovePrev.Location = New System.Drawing.Point(48, 567)
        Me.btnMovePrev.Name = "btnMovePrev"
        Me.btnMovePrev.Size = New System.Drawing.Size(40, 34)
        Me.btnMovePrev.TabIndex = 172
        Me.btnMovePrev.Text = "<"
        Me.ToolTip1.SetToolTip(Me.btnMovePrev, "ひとつ前のデータに移動します")
        '
        'btnImport
        '
        Me.btnImport.BackColor = System.Drawing.Color.LightCyan
        Me.btnImport.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnImport.Location = New System.Drawing.Point(576, 567)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(80, 64)
        Me.btnImport.TabIndex = 180
        Me.btnImport.Text = "インポート"
        Me.ToolTip1.SetToolTip(Me.btnImport, "データをインポートします")
        '
        'btn新規追加
        '
        Me.btn新規追加.BackColor = System.Drawing.Color.LightCyan
        Me.btn新規追加.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn新規追加.Location = New System.Drawing.Point(256, 567)
        Me.btn新規追加.Name = "btn新規追加"
        Me.btn新規追加.Size = New System.Drawing.Size(80, 64)
        Me.btn新規追加.TabIndex = 176
        Me.btn新規追加.Text = "新規追加"
        Me.ToolTip1.SetToolTip(Me.btn新規追加, "新しいデータを追加します")
        '
        'btn選択
        '
        Me.btn選択.BackColor = System.Drawing.Color.LightCyan
        Me.btn選択.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn選択.Location = New System.Drawing.Point(416, 567)
        Me.btn選択.Name = "btn選択"
        Me.btn選択.Size = New System.Drawing.Size(80, 64)
        Me.btn選択.TabIndex = 178
        Me.btn選択.Text = "選択"
        Me.ToolTip1.SetToolTip(Me.btn選択, "選択された行のデータを編集します")
        '
        'btnクリア
        '
        Me.btnクリア.BackColor = System.Drawing.Color.LightCyan
        Me.btnクリア.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnクリア.Location = New System.Drawing.Point(176, 567)
        Me.btnクリア.Name = "btnクリア"
        Me.btnクリア.Size = New System.Drawing.Size(80, 64)
        Me.btnクリア.TabIndex = 175
        Me.btnクリア.Text = "画面クリア"
        Me.ToolTip1.SetToolTip(Me.btnクリア, "画面の項目をクリアします")
        '
        'txtContents_name
        '
        Me.txtContents_name.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtContents_name.Location = New System.Drawing.Point(120, 48)
        Me.txtContents_name.MaxLength = 100
        Me.txtContents_name.Name = "txtContents_name"
        Me.txtContents_name.ReadOnly = True
        Me.txtContents_name.Size = New System.Drawing.Size(144, 22)
        Me.txtContents_name.TabIndex = 1
        Me.txtContents_name.TabStop = False
        Me.txtContents_name.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtContents_name, "コンテンツ名を入力して下さい")
        '
        'txtContents_code
        '
        Me.txtContents_code.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtContents_code.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtContents_code.Location = New System.Drawing.Point(120, 24)
        Me.txtContents_code.MaxLength = 10
        Me.txtContents_code.Name = "txtContents_code"
        Me.txtContents_code.ReadOnly = True
        Me.txtContents_code.Size = New System.Drawing.Size(144, 22)
        Me.txtContents_code.TabIndex = 0
        Me.txtContents_code.TabStop = False
        Me.txtContents_code.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtContents_code, "コンテンツコードを入力して下さい")
        '
        'txtCategory2
        '
        Me.txtCategory2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtCategory2.Location = New System.Drawing.Point(120, 96)
        Me.txtCategory2.MaxLength = 30
        Me.txtCategory2.Name = "txtCategory2"
        Me.txtCategory2.ReadOnly = True
        Me.txtCategory2.Size = New System.Drawing.Size(144, 22)
        Me.txtCategory2.TabIndex = 3
        Me.txtCategory2.TabStop = False
        Me.txtCategory2.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtCategory2, "カテゴリ２を入力して下さい")
        '
        'txtCategory1
        '
        Me.txtCategory1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtCategory1.Location = New System.Drawing.Point(120, 72)
        Me.txtCategory1.MaxLength = 30
        Me.txtCategory1.Name = "txtCategory1"
        Me.txtCategory1.ReadOnly = True
        Me.txtCategory1.Size = New System.Drawing.Size(144, 22)
        Me.txtCategory1.TabIndex = 2
        Me.txtCategory1.TabStop = False
        Me.txtCategory1.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtCategory1, "カテゴリ１を入力して下さい")
        '
        'txtCategory3
        '
        Me.txtCategory3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtCategory3.Location = New System.Drawing.Point(120, 120)
        Me.txtCategory3.MaxLength = 30
        Me.txtCategory3.Name = "txtCategory3"
        Me.txtCategory3.ReadOnly = True
        Me.txtCategory3.Size = New System.Drawing.Size(144, 22)
        Me.txtCategory3.TabIndex = 4
        Me.txtCategory3.TabStop = False
        Me.txtCategory3.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtCategory3, "カテゴリ３を入力して下さい")
        '
        'txtCopyright
        '
        Me.txtCopyright.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtCopyright.Location = New System.Drawing.Point(352, 24)
        Me.txtCopyright.MaxLength = 1000
        Me.txtCopyright.Multiline = True
        Me.txtCopyright.Name = "txtCopyright"
        Me.txtCopyright.ReadOnly = True
        Me.txtCopyright.Size = New System.Drawing.Size(208, 48)
        Me.txtCopyright.TabIndex = 6
        Me.txtCopyright.TabStop = False
        Me.txtCopyright.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtCopyright, "著作権情報を入力して下さい")
        '
        'txtNaiyo
        '
        Me.txtNaiyo.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtNaiyo.Location = New System.Drawing.Point(352, 72)
        Me.txtNaiyo.MaxLength = 1000
        Me.txtNaiyo.Multiline = True
        Me.txtNaiyo.Name = "txtNaiyo"
        Me.txtNaiyo.ReadOnly = True
        Me.txtNaiyo.Size = New System.Drawing.Size(208, 64)
        Me.txtNaiyo.TabIndex = 87
        Me.txtNaiyo.TabStop = False
        Me.txtNaiyo.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtNaiyo, "メモを入力して下さい")
        '
        'txtDContents_name
        '
        Me.txtDContents_name.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDContents_name.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDContents_name.Location = New System.Drawing.Point(680, 48)
        Me.txtDContents_name.MaxLength = 100
        Me.txtDContents_name.Name = "txtDContents_name"
        Me.txtDContents_name.ReadOnly = True
        Me.txtDContents_name.Size = New System.Drawing.Size(208, 22)
        Me.txtDContents_name.TabIndex = 0
        Me.txtDContents_name.TabStop = False
        Me.txtDContents_name.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtDContents_name, "ページ名称を入力して下さい")
        '
        'txtDNaiyo
        '
        Me.txtDNaiyo.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDNaiyo.Location = New System.Drawing.Point(680, 72)
        Me.txtDNaiyo.MaxLength = 1000
        Me.txtDNaiyo.Multiline = True
        Me.txtDNaiyo.Name = "txtDNaiyo"
        Me.txtDNaiyo.ReadOnly = True
        Me.txtDNaiyo.Size = New System.Drawing.Size(208, 64)
        Me.txtDNaiyo.TabIndex = 6
        Me.txtDNaiyo.TabStop = False
        Me.txtDNaiyo.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtDNaiyo, "メモを入力して下さい")
        '
        'txtTensu
        '
        Me.txtTensu.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTensu.Location = New System.Drawing.Point(112, 112)
        Me.txtTensu.MaxLength = 3
        Me.txtTensu.Name = "txtTensu"
        Me.txtTensu.Size = New System.Drawing.Size(48, 22)
        Me.txtTensu.TabIndex = 4
        Me.txtTensu.Text = ""
        Me.txtTensu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTensu, "問題の点数を数値で入力して下さい")
        '
        'txtMondai_bangou
        '
        Me.txtMondai_bangou.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMondai_bangou.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMondai_bangou.Location = New System.Drawing.Point(112, 16)
        Me.txtMondai_bangou.MaxLength = 3
        Me.txtMondai_bangou.Name = "txtMondai_bangou"
        Me.txtMondai_bangou.Size = New System.Drawing.Size(48, 22)
        Me.txtMondai_bangou.TabIndex = 0
        Me.txtMondai_bangou.Text = ""
        Me.txtMondai_bangou.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtMondai_bangou, "問題番号を数値で入力して下さい")
        '
        'btn登録
        '
        Me.btn登録.BackColor = System.Drawing.Color.LightCyan
        Me.btn登録.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn登録.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn登録.Location = New System.Drawing.Point(112, 144)
        Me.btn登録.Name = "btn登録"
        Me.btn登録.Size = New System.Drawing.Size(80, 64)
        Me.btn登録.TabIndex = 5
        Me.btn登録.Text = "登録・更新"
        Me.ToolTip1.SetToolTip(Me.btn登録, "入力されたデータをＤＢに登録します")
        '
        'txtKaisu
        '
        Me.txtKaisu.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKaisu.Location = New System.Drawing.Point(112, 88)
        Me.txtKaisu.MaxLength = 3
        Me.txtKaisu.Name = "txtKaisu"
        Me.txtKaisu.Size = New System.Drawing.Size(48, 22)
        Me.txtKaisu.TabIndex = 3
        Me.txtKaisu.Text = ""
        Me.txtKaisu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtKaisu, "回答回数を数値で入力して下さい")
        '
        'txtUser_code
        '
        Me.txtUser_code.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtUser_code.Location = New System.Drawing.Point(112, 40)
        Me.txtUser_code.MaxLength = 20
        Me.txtUser_code.Name = "txtUser_code"
        Me.txtUser_code.Size = New System.Drawing.Size(152, 22)
        Me.txtUser_code.TabIndex = 1
        Me.txtUser_code.Text = ""
        Me.txtUser_code.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtUser_code, "ユーザコードを入力して下さい")
        '
        'btnUser_kensaku
        '
        Me.btnUser_kensaku.BackColor = System.Drawing.Color.LightCyan
        Me.btnUser_kensaku.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnUser_kensaku.Location = New System.Drawing.Point(264, 40)
        Me.btnUser_kensaku.Name = "btnUser_kensaku"
        Me.btnUser_kensaku.Size = New System.Drawing.Size(40, 24)
        Me.btnUser_kensaku.TabIndex = 2
        Me.btnUser_kensaku.Text = "…"
        Me.btnUser_kensaku.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnUser_kensaku, "ユーザを検索します")
        '
        'lblDataCount
        '
        Me.lblDataCount.BackColor = System.Drawing.SystemColors.Window
        Me.lblDataCount.Location = New System.Drawing.Point(8, 599)
        Me.lblDataCount.Name = "lblDataCount"
        Me.lblDataCount.Size = New System.Drawing.Size(160, 32)
        Me.lblDataCount.TabIndex = 184
        Me.lblDataCount.Text = "0 / 0"
        Me.lblDataCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtContents_name)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtContents_code)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtCategory2)
        Me.GroupBox1.Controls.Add(Me.txtCategory1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtCategory3)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtCopyright)
        Me.GroupBox1.Controls.Add(Me.txtNaiyo)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtDContents_name)
        Me.GroupBox1.Controls.Add(Me.txtSeqno)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtDNaiyo)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 152)
        Me.GroupBox1.TabIndex = 182
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "コンテンツヘッダ情報"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 16)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "コンテンツ名"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 16)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "コンテンツコード"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 61
        Me.Label4.Text = "カテゴリ２"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 60
        Me.Label2.Text = "カテゴリ１"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 16)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "カテゴリ３"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(288, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 40)
        Me.Label9.TabIndex = 64
        Me.Label9.Text = "著作権情報"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(288, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 88
        Me.Label7.Text = "メモ"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(584, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 92
        Me.Label3.Text = "ページ名称"
        '
        'txtSeqno
        '
        Me.txtSeqno.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSeqno.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSeqno.Location = New System.Drawing.Point(680, 24)
        Me.txtSeqno.MaxLength = 10
        Me.txtSeqno.Name = "txtSeqno"
        Me.txtSeqno.ReadOnly = True
        Me.txtSeqno.Size = New System.Drawing.Size(72, 22)
        Me.txtSeqno.TabIndex = 0
        Me.txtSeqno.TabStop = False
        Me.txtSeqno.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(584, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 90
        Me.Label1.Text = "SEQNO"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(584, 72)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(88, 16)
        Me.Label18.TabIndex = 90
        Me.Label18.Text = "メモ"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 165)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(904, 394)
        Me.TabControl1.TabIndex = 170
        '
        'TabPage1
        '
        Me.TabPage1.AutoScroll = True
        Me.TabPage1.Controls.Add(Me.grdResult)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(896, 366)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "一覧"
        '
        'grdResult
        '
        Me.grdResult.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdResult.CaptionVisible = False
        Me.grdResult.DataMember = "tbl_seiseki"
        Me.grdResult.DataSource = Me.dsnayutadb1
        Me.grdResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdResult.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdResult.Location = New System.Drawing.Point(0, 0)
        Me.grdResult.Name = "grdResult"
        Me.grdResult.PreferredColumnWidth = 100
        Me.grdResult.ReadOnly = True
        Me.grdResult.Size = New System.Drawing.Size(896, 366)
        Me.grdResult.TabIndex = 31
        Me.grdResult.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdResult.TabStop = False
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridTableStyle1.DataGrid = Me.grdResult
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tbl_seiseki"
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "コンテンツコード"
        Me.DataGridTextBoxColumn1.MappingName = "contents_code"
        Me.DataGridTextBoxColumn1.NullText = ""
        Me.DataGridTextBoxColumn1.Width = 75
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "ＳＥＱＮＯ"
        Me.DataGridTextBoxColumn2.MappingName = "seqno"
        Me.DataGridTextBoxColumn2.NullText = ""
        Me.DataGridTextBoxColumn2.Width = 75
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "問題番号"
        Me.DataGridTextBoxColumn3.MappingName = "mondai_bangou"
        Me.DataGridTextBoxColumn3.NullText = ""
        Me.DataGridTextBoxColumn3.Width = 75
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "ユーザコード"
        Me.DataGridTextBoxColumn4.MappingName = "user_code"
        Me.DataGridTextBoxColumn4.NullText = ""
        Me.DataGridTextBoxColumn4.Width = 75
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "回数"
        Me.DataGridTextBoxColumn5.MappingName = "kaisu"
        Me.DataGridTextBoxColumn5.NullText = ""
        Me.DataGridTextBoxColumn5.Width = 75
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "点数"
        Me.DataGridTextBoxColumn6.MappingName = "tensu"
        Me.DataGridTextBoxColumn6.NullText = ""
        Me.DataGridTextBoxColumn6.Width = 75
        '
        'TabPage2
        '
        Me.TabPage2.AutoScroll = True
        Me.TabPage2.Controls.Add(Me.btnUser_kensaku)
        Me.TabPage2.Controls.Add(Me.txtUser_name)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.txtUser_code)
        Me.TabPage2.Controls.Add(Me.Label37)
        Me.TabPage2.Controls.Add(Me.Label36)
        Me.TabPage2.Controls.Add(Me.txtKaisu)
        Me.TabPage2.Controls.Add(Me.Label35)
        Me.TabPage2.Controls.Add(Me.txtTensu)
        Me.TabPage2.Controls.Add(Me.txtMondai_bangou)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.txtTourokusya_name)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.txtKoushinsya_name)
        Me.TabPage2.Controls.Add(Me.txtKoushinsya_code)
        Me.TabPage2.Controls.Add(Me.txtKoushin_nichiji)
        Me.TabPage2.Controls.Add(Me.txtTourokusya_code)
        Me.TabPage2.Controls.Add(Me.txtTouroku_Nichiji)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.btn登録)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(896, 366)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "明細"
        Me.TabPage2.Visible = False
        '
        'txtUser_name
        '
        Me.txtUser_name.Location = New System.Drawing.Point(112, 64)
        Me.txtUser_name.MaxLength = 100
        Me.txtUser_name.Name = "txtUser_name"
        Me.txtUser_name.ReadOnly = True
        Me.txtUser_name.Size = New System.Drawing.Size(232, 22)
        Me.txtUser_name.TabIndex = 130
        Me.txtUser_name.TabStop = False
        Me.txtUser_name.Text = ""
        Me.txtUser_name.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 64)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 16)
        Me.Label17.TabIndex = 131
        Me.Label17.Text = "ユーザ名"
        '
        'Label37
        '
        Me.Label37.ForeColor = System.Drawing.Color.Blue
        Me.Label37.Location = New System.Drawing.Point(8, 40)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(96, 16)
        Me.Label37.TabIndex = 129
        Me.Label37.Text = "ユーザコード"
        '
        'Label36
        '
        Me.Label36.ForeColor = System.Drawing.Color.Blue
        Me.Label36.Location = New System.Drawing.Point(8, 112)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(96, 16)
        Me.Label36.TabIndex = 127
        Me.Label36.Text = "点数（得点）"
        '
        'Label35
        '
        Me.Label35.ForeColor = System.Drawing.Color.Blue
        Me.Label35.Location = New System.Drawing.Point(8, 88)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(96, 16)
        Me.Label35.TabIndex = 125
        Me.Label35.Text = "回数"
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(8, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 16)
        Me.Label11.TabIndex = 97
        Me.Label11.Text = "問題番号"
        '
        'txtTourokusya_name
        '
        Me.txtTourokusya_name.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTourokusya_name.Location = New System.Drawing.Point(696, 64)
        Me.txtTourokusya_name.MaxLength = 50
        Me.txtTourokusya_name.Name = "txtTourokusya_name"
        Me.txtTourokusya_name.ReadOnly = True
        Me.txtTourokusya_name.Size = New System.Drawing.Size(184, 22)
        Me.txtTourokusya_name.TabIndex = 83
        Me.txtTourokusya_name.TabStop = False
        Me.txtTourokusya_name.Text = ""
        Me.txtTourokusya_name.Visible = False
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(576, 64)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(120, 16)
        Me.Label25.TabIndex = 76
        Me.Label25.Text = "登録者名"
        Me.Label25.Visible = False
        '
        'txtKoushinsya_name
        '
        Me.txtKoushinsya_name.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKoushinsya_name.Location = New System.Drawing.Point(696, 136)
        Me.txtKoushinsya_name.MaxLength = 50
        Me.txtKoushinsya_name.Name = "txtKoushinsya_name"
        Me.txtKoushinsya_name.ReadOnly = True
        Me.txtKoushinsya_name.Size = New System.Drawing.Size(184, 22)
        Me.txtKoushinsya_name.TabIndex = 49
        Me.txtKoushinsya_name.TabStop = False
        Me.txtKoushinsya_name.Text = ""
        Me.txtKoushinsya_name.Visible = False
        '
        'txtKoushinsya_code
        '
        Me.txtKoushinsya_code.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKoushinsya_code.Location = New System.Drawing.Point(696, 112)
        Me.txtKoushinsya_code.MaxLength = 50
        Me.txtKoushinsya_code.Name = "txtKoushinsya_code"
        Me.txtKoushinsya_code.ReadOnly = True
        Me.txtKoushinsya_code.Size = New System.Drawing.Size(184, 22)
        Me.txtKoushinsya_code.TabIndex = 48
        Me.txtKoushinsya_code.TabStop = False
        Me.txtKoushinsya_code.Text = ""
        Me.txtKoushinsya_code.Visible = False
        '
        'txtKoushin_nichiji
        '
        Me.txtKoushin_nichiji.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKoushin_nichiji.Location = New System.Drawing.Point(696, 88)
        Me.txtKoushin_nichiji.MaxLength = 50
        Me.txtKoushin_nichiji.Name = "txtKoushin_nichiji"
        Me.txtKoushin_nichiji.ReadOnly = True
        Me.txtKoushin_nichiji.Size = New System.Drawing.Size(184, 22)
        Me.txtKoushin_nichiji.TabIndex = 47
        Me.txtKoushin_nichiji.TabStop = False
        Me.txtKoushin_nichiji.Text = ""
        Me.txtKoushin_nichiji.Visible = False
        '
        'txtTourokusya_code
        '
        Me.txtTourokusya_code.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTourokusya_code.Location = New System.Drawing.Point(696, 40)
        Me.txtTourokusya_code.MaxLength = 50
        Me.txtTourokusya_code.Name = "txtTourokusya_code"
        Me.txtTourokusya_code.ReadOnly = True
        Me.txtTourokusya_code.Size = New System.Drawing.Size(184, 22)
        Me.txtTourokusya_code.TabIndex = 46
        Me.txtTourokusya_code.TabStop = False
        Me.txtTourokusya_code.Text = ""
        Me.txtTourokusya_code.Visible = False
        '
        'txtTouroku_Nichiji
        '
        Me.txtTouroku_Nichiji.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTouroku_Nichiji.Location = New System.Drawing.Point(696, 16)
        Me.txtTouroku_Nichiji.MaxLength = 50
        Me.txtTouroku_Nichiji.Name = "txtTouroku_Nichiji"
        Me.txtTouroku_Nichiji.ReadOnly = True
        Me.txtTouroku_Nichiji.Size = New System.Drawing.Size(184, 22)
        Me.txtTouroku_Nichiji.TabIndex = 45
        Me.txtTouroku_Nichiji.TabStop = False
        Me.txtTouroku_Nichiji.Text = ""
        Me.txtTouroku_Nichiji.Visible = False
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(576, 136)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(120, 16)
        Me.Label16.TabIndex = 44
        Me.Label16.Text = "更新者名"
        Me.Label16.Visible = False
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(576, 112)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(120, 16)
        Me.Label15.TabIndex = 43
        Me.Label15.Text = "更新者コード"
        Me.Label15.Visible = False
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(576, 88)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(120, 16)
        Me.Label14.TabIndex = 42
        Me.Label14.Text = "更新日時"
        Me.Label14.Visible = False
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(576, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(120, 16)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "登録者コード"
        Me.Label13.Visible = False
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(576, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 16)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "登録日時"
        Me.Label12.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmSeiseki2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.ClientSize = New System.Drawing.Size(920, 661)
        Me.Controls.Add(Me.btnMoveFirst)
        Me.Controls.Add(Me.btnMoveLast)
        Me.Controls.Add(Me.btnMovePrev)
        Me.Controls.Add(Me.btnMoveNext)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btn削除)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btn新規追加)
        Me.Controls.Add(Me.btn選択)
        Me.Controls.Add(Me.btnクリア)
        Me.Controls.Add(Me.lblDataCount)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btn戻る)
        Me.Controls.Add(Me.btnOutput)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.Name = "frmSeiseki2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "成績管理"
        CType(Me.dsnayutadb1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region


End Class
