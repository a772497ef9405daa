Option Strict Off
Option Explicit On
Imports System.ComponentModel

Partial Public Class frmMondaiEditor
	Inherits System.Windows.Forms.Form

    '************************************************************************ 
    'コントロール配置
    '************************************************************************ 
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMondaiEditor))
        Me.dsnayutadb1 = New pelvatec.dsNayutadb
        Me.lblDataCount = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtContents_name = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtContents_code = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCategory2 = New System.Windows.Forms.TextBox
        Me.txtCategory1 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCategory3 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtCopyright = New System.Windows.Forms.TextBox
        Me.txtNaiyo = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDContents_name = New System.Windows.Forms.TextBox
        Me.txtSeqno = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDNaiyo = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.btnMoveNext = New System.Windows.Forms.Button
        Me.btnImport = New System.Windows.Forms.Button
        Me.btn新規追加 = New System.Windows.Forms.Button
        Me.btn選択 = New System.Windows.Forms.Button
        Me.btnクリア = New System.Windows.Forms.Button
        Me.btnMoveLast = New System.Windows.Forms.Button
        Me.btnMovePrev = New System.Windows.Forms.Button
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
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
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtSetsumeibun = New System.Windows.Forms.TextBox
        Me.txtDummy4 = New System.Windows.Forms.TextBox
        Me.txtDummy3 = New System.Windows.Forms.TextBox
        Me.txtDummy2 = New System.Windows.Forms.TextBox
        Me.txtDummy1 = New System.Windows.Forms.TextBox
        Me.txtSeikai = New System.Windows.Forms.TextBox
        Me.txtTensu = New System.Windows.Forms.TextBox
        Me.txtMondaibun = New System.Windows.Forms.TextBox
        Me.txtMondai_title = New System.Windows.Forms.TextBox
        Me.txtMondai_seqno = New System.Windows.Forms.TextBox
        Me.txtMondai_bangou = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.btn確認表示 = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtUrl = New System.Windows.Forms.TextBox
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
        Me.btn登録 = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.AxWebBrowser1 = New AxSHDocVw.AxWebBrowser
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnMoveFirst = New System.Windows.Forms.Button
        Me.btn戻る = New System.Windows.Forms.Button
        Me.btn削除 = New System.Windows.Forms.Button
        Me.btnOutput = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        CType(Me.dsnayutadb1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dsnayutadb1
        '
        Me.dsnayutadb1.DataSetName = "dsnayutadb"
        Me.dsnayutadb1.Locale = New System.Globalization.CultureInfo("ja-JP")
        '
        'lblDataCount
        '
        Me.lblDataCount.BackColor = System.Drawing.SystemColors.Window
        Me.lblDataCount.Location = New System.Drawing.Point(8, 600)
        Me.lblDataCount.Name = "lblDataCount"
        Me.lblDataCount.Size = New System.Drawing.Size(160, 32)
        Me.lblDataCount.TabIndex = 169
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
        Me.GroupBox1.Location = New System.Drawing.Point(8, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 152)
        Me.GroupBox1.TabIndex = 167
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "コンテンツヘッダ情報"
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
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 16)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "カテゴリ３"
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
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(288, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 40)
        Me.Label9.TabIndex = 64
        Me.Label9.Text = "著作権情報"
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
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(584, 72)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(88, 16)
        Me.Label18.TabIndex = 90
        Me.Label18.Text = "メモ"
        '
        'btnMoveNext
        '
        Me.btnMoveNext.BackColor = System.Drawing.Color.LightCyan
        Me.btnMoveNext.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMoveNext.Location = New System.Drawing.Point(88, 568)
        Me.btnMoveNext.Name = "btnMoveNext"
        Me.btnMoveNext.Size = New System.Drawing.Size(40, 34)
        Me.btnMoveNext.TabIndex = 3
        Me.btnMoveNext.Text = ">"
        Me.ToolTip1.SetToolTip(Me.btnMoveNext, "次のデータに移動します")
        '
        'btnImport
        '
        Me.btnImport.BackColor = System.Drawing.Color.LightCyan
        Me.btnImport.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnImport.Location = New System.Drawing.Point(576, 568)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(80, 64)
        Me.btnImport.TabIndex = 10
        Me.btnImport.Text = "インポート"
        Me.ToolTip1.SetToolTip(Me.btnImport, "データをインポートします")
        '
        'btn新規追加
        '
        Me.btn新規追加.BackColor = System.Drawing.Color.LightCyan
        Me.btn新規追加.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn新規追加.Location = New System.Drawing.Point(256, 568)
        Me.btn新規追加.Name = "btn新規追加"
        Me.btn新規追加.Size = New System.Drawing.Size(80, 64)
        Me.btn新規追加.TabIndex = 6
        Me.btn新規追加.Text = "新規追加"
        Me.ToolTip1.SetToolTip(Me.btn新規追加, "新しいデータを追加します")
        '
        'btn選択
        '
        Me.btn選択.BackColor = System.Drawing.Color.LightCyan
        Me.btn選択.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn選択.Location = New System.Drawing.Point(416, 568)
        Me.btn選択.Name = "btn選択"
        Me.btn選択.Size = New System.Drawing.Size(80, 64)
        Me.btn選択.TabIndex = 8
        Me.btn選択.Text = "選択"
        Me.ToolTip1.SetToolTip(Me.btn選択, "選択された行のデータを編集します")
        '
        'btnクリア
        '
        Me.btnクリア.BackColor = System.Drawing.Color.LightCyan
        Me.btnクリア.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnクリア.Location = New System.Drawing.Point(176, 568)
        Me.btnクリア.Name = "btnクリア"
        Me.btnクリア.Size = New System.Drawing.Size(80, 64)
        Me.btnクリア.TabIndex = 5
        Me.btnクリア.Text = "画面クリア"
        Me.ToolTip1.SetToolTip(Me.btnクリア, "画面の項目をクリアします")
        '
        'btnMoveLast
        '
        Me.btnMoveLast.BackColor = System.Drawing.Color.LightCyan
        Me.btnMoveLast.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMoveLast.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMoveLast.Location = New System.Drawing.Point(128, 568)
        Me.btnMoveLast.Name = "btnMoveLast"
        Me.btnMoveLast.Size = New System.Drawing.Size(40, 34)
        Me.btnMoveLast.TabIndex = 4
        Me.btnMoveLast.Text = ">|"
        Me.ToolTip1.SetToolTip(Me.btnMoveLast, "最後のデータに移動します")
        '
        'btnMovePrev
        '
        Me.btnMovePrev.BackColor = System.Drawing.Color.LightCyan
        Me.btnMovePrev.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMovePrev.Location = New System.Drawing.Point(48, 568)
        Me.btnMovePrev.Name = "btnMovePrev"
        Me.btnMovePrev.Size = New System.Drawing.Size(40, 34)
        Me.btnMovePrev.TabIndex = 2
        Me.btnMovePrev.Text = "<"
        Me.ToolTip1.SetToolTip(Me.btnMovePrev, "ひとつ前のデータに移動します")
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Text = "メッセージ表示"
        Me.StatusBarPanel1.Width = 770
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(8, 166)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(904, 394)
        Me.TabControl1.TabIndex = 0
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
        Me.grdResult.DataMember = "tbl_question"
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
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn7})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tbl_question"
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
        Me.DataGridTextBoxColumn4.HeaderText = "問題ＳＥＱＮＯ"
        Me.DataGridTextBoxColumn4.MappingName = "mondai_seqno"
        Me.DataGridTextBoxColumn4.NullText = ""
        Me.DataGridTextBoxColumn4.Width = 75
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "問題タイトル"
        Me.DataGridTextBoxColumn5.MappingName = "mondai_title"
        Me.DataGridTextBoxColumn5.NullText = ""
        Me.DataGridTextBoxColumn5.Width = 200
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "問題文"
        Me.DataGridTextBoxColumn6.MappingName = "mondaibun"
        Me.DataGridTextBoxColumn6.NullText = ""
        Me.DataGridTextBoxColumn6.Width = 250
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "点数"
        Me.DataGridTextBoxColumn7.MappingName = "tensu"
        Me.DataGridTextBoxColumn7.NullText = ""
        Me.DataGridTextBoxColumn7.Width = 75
        '
        'TabPage2
        '
        Me.TabPage2.AutoScroll = True
        Me.TabPage2.Controls.Add(Me.Label34)
        Me.TabPage2.Controls.Add(Me.txtSetsumeibun)
        Me.TabPage2.Controls.Add(Me.txtDummy4)
        Me.TabPage2.Controls.Add(Me.txtDummy3)
        Me.TabPage2.Controls.Add(Me.txtDummy2)
        Me.TabPage2.Controls.Add(Me.txtDummy1)
        Me.TabPage2.Controls.Add(Me.txtSeikai)
        Me.TabPage2.Controls.Add(Me.txtTensu)
        Me.TabPage2.Controls.Add(Me.txtMondaibun)
        Me.TabPage2.Controls.Add(Me.txtMondai_title)
        Me.TabPage2.Controls.Add(Me.txtMondai_seqno)
        Me.TabPage2.Controls.Add(Me.txtMondai_bangou)
        Me.TabPage2.Controls.Add(Me.Label32)
        Me.TabPage2.Controls.Add(Me.Label31)
        Me.TabPage2.Controls.Add(Me.Label30)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.btn確認表示)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.txtUrl)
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
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(8, 272)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(96, 16)
        Me.Label34.TabIndex = 123
        Me.Label34.Text = "説明文"
        '
        'txtSetsumeibun
        '
        Me.txtSetsumeibun.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSetsumeibun.Location = New System.Drawing.Point(112, 272)
        Me.txtSetsumeibun.MaxLength = 1000
        Me.txtSetsumeibun.Multiline = True
        Me.txtSetsumeibun.Name = "txtSetsumeibun"
        Me.txtSetsumeibun.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtSetsumeibun.Size = New System.Drawing.Size(424, 80)
        Me.txtSetsumeibun.TabIndex = 12
        Me.txtSetsumeibun.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtSetsumeibun, "説明文を入力して下さい")
        '
        'txtDummy4
        '
        Me.txtDummy4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtDummy4.Location = New System.Drawing.Point(112, 248)
        Me.txtDummy4.MaxLength = 100
        Me.txtDummy4.Name = "txtDummy4"
        Me.txtDummy4.Size = New System.Drawing.Size(424, 22)
        Me.txtDummy4.TabIndex = 11
        Me.txtDummy4.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtDummy4, "ダミーを入力して下さい")
        '
        'txtDummy3
        '
        Me.txtDummy3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtDummy3.Location = New System.Drawing.Point(112, 224)
        Me.txtDummy3.MaxLength = 100
        Me.txtDummy3.Name = "txtDummy3"
        Me.txtDummy3.Size = New System.Drawing.Size(424, 22)
        Me.txtDummy3.TabIndex = 10
        Me.txtDummy3.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtDummy3, "ダミーを入力して下さい")
        '
        'txtDummy2
        '
        Me.txtDummy2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtDummy2.Location = New System.Drawing.Point(112, 200)
        Me.txtDummy2.MaxLength = 100
        Me.txtDummy2.Name = "txtDummy2"
        Me.txtDummy2.Size = New System.Drawing.Size(424, 22)
        Me.txtDummy2.TabIndex = 9
        Me.txtDummy2.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtDummy2, "ダミーを入力して下さい")
        '
        'txtDummy1
        '
        Me.txtDummy1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtDummy1.Location = New System.Drawing.Point(112, 176)
        Me.txtDummy1.MaxLength = 100
        Me.txtDummy1.Name = "txtDummy1"
        Me.txtDummy1.Size = New System.Drawing.Size(424, 22)
        Me.txtDummy1.TabIndex = 8
        Me.txtDummy1.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtDummy1, "ダミーを入力して下さい")
        '
        'txtSeikai
        '
        Me.txtSeikai.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtSeikai.Location = New System.Drawing.Point(112, 152)
        Me.txtSeikai.MaxLength = 100
        Me.txtSeikai.Name = "txtSeikai"
        Me.txtSeikai.Size = New System.Drawing.Size(424, 22)
        Me.txtSeikai.TabIndex = 7
        Me.txtSeikai.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtSeikai, "正解を入力して下さい")
        '
        'txtTensu
        '
        Me.txtTensu.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTensu.Location = New System.Drawing.Point(440, 16)
        Me.txtTensu.MaxLength = 3
        Me.txtTensu.Name = "txtTensu"
        Me.txtTensu.Size = New System.Drawing.Size(48, 22)
        Me.txtTensu.TabIndex = 2
        Me.txtTensu.Text = ""
        Me.txtTensu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTensu, "問題の点数（配点）を数値で入力して下さい")
        '
        'txtMondaibun
        '
        Me.txtMondaibun.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtMondaibun.Location = New System.Drawing.Point(112, 64)
        Me.txtMondaibun.MaxLength = 1000
        Me.txtMondaibun.Multiline = True
        Me.txtMondaibun.Name = "txtMondaibun"
        Me.txtMondaibun.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMondaibun.Size = New System.Drawing.Size(424, 64)
        Me.txtMondaibun.TabIndex = 4
        Me.txtMondaibun.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtMondaibun, "問題文を入力して下さい")
        '
        'txtMondai_title
        '
        Me.txtMondai_title.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtMondai_title.Location = New System.Drawing.Point(112, 40)
        Me.txtMondai_title.MaxLength = 100
        Me.txtMondai_title.Name = "txtMondai_title"
        Me.txtMondai_title.Size = New System.Drawing.Size(424, 22)
        Me.txtMondai_title.TabIndex = 3
        Me.txtMondai_title.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtMondai_title, "問題タイトルを入力して下さい")
        '
        'txtMondai_seqno
        '
        Me.txtMondai_seqno.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMondai_seqno.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMondai_seqno.Location = New System.Drawing.Point(280, 16)
        Me.txtMondai_seqno.MaxLength = 3
        Me.txtMondai_seqno.Name = "txtMondai_seqno"
        Me.txtMondai_seqno.Size = New System.Drawing.Size(48, 22)
        Me.txtMondai_seqno.TabIndex = 1
        Me.txtMondai_seqno.Text = ""
        Me.txtMondai_seqno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtMondai_seqno, "問題ＳＥＱＮＯを数値で入力して下さい")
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
        'Label32
        '
        Me.Label32.ForeColor = System.Drawing.Color.Blue
        Me.Label32.Location = New System.Drawing.Point(8, 248)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(96, 16)
        Me.Label32.TabIndex = 109
        Me.Label32.Text = "ダミー４"
        '
        'Label31
        '
        Me.Label31.ForeColor = System.Drawing.Color.Blue
        Me.Label31.Location = New System.Drawing.Point(8, 224)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(96, 16)
        Me.Label31.TabIndex = 108
        Me.Label31.Text = "ダミー３"
        '
        'Label30
        '
        Me.Label30.ForeColor = System.Drawing.Color.Blue
        Me.Label30.Location = New System.Drawing.Point(8, 200)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(96, 16)
        Me.Label30.TabIndex = 107
        Me.Label30.Text = "ダミー２"
        '
        'Label24
        '
        Me.Label24.ForeColor = System.Drawing.Color.Blue
        Me.Label24.Location = New System.Drawing.Point(8, 176)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 16)
        Me.Label24.TabIndex = 106
        Me.Label24.Text = "ダミー１"
        '
        'Label23
        '
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.Location = New System.Drawing.Point(8, 152)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(96, 16)
        Me.Label23.TabIndex = 105
        Me.Label23.Text = "正解"
        '
        'Label22
        '
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.Location = New System.Drawing.Point(376, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 16)
        Me.Label22.TabIndex = 104
        Me.Label22.Text = "配点"
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.Location = New System.Drawing.Point(8, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 16)
        Me.Label21.TabIndex = 103
        Me.Label21.Text = "問題文"
        '
        'Label20
        '
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.Location = New System.Drawing.Point(8, 40)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(96, 16)
        Me.Label20.TabIndex = 102
        Me.Label20.Text = "問題タイトル"
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Location = New System.Drawing.Point(176, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(96, 16)
        Me.Label19.TabIndex = 101
        Me.Label19.Text = "問題SEQNO"
        '
        'btn確認表示
        '
        Me.btn確認表示.BackColor = System.Drawing.Color.LightCyan
        Me.btn確認表示.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn確認表示.Location = New System.Drawing.Point(544, 128)
        Me.btn確認表示.Name = "btn確認表示"
        Me.btn確認表示.Size = New System.Drawing.Size(80, 24)
        Me.btn確認表示.TabIndex = 6
        Me.btn確認表示.Text = "確認表示"
        Me.ToolTip1.SetToolTip(Me.btn確認表示, "入力されたＵＲＬを表示させます")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 128)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 16)
        Me.Label17.TabIndex = 99
        Me.Label17.Text = "画像ＵＲＬ"
        '
        'txtUrl
        '
        Me.txtUrl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtUrl.Location = New System.Drawing.Point(112, 128)
        Me.txtUrl.MaxLength = 1000
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(424, 22)
        Me.txtUrl.TabIndex = 5
        Me.txtUrl.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtUrl, "画像ＵＲＬを入力して下さい")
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
        'btn登録
        '
        Me.btn登録.BackColor = System.Drawing.Color.LightCyan
        Me.btn登録.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn登録.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn登録.Location = New System.Drawing.Point(544, 288)
        Me.btn登録.Name = "btn登録"
        Me.btn登録.Size = New System.Drawing.Size(80, 64)
        Me.btn登録.TabIndex = 13
        Me.btn登録.Text = "登録・更新"
        Me.ToolTip1.SetToolTip(Me.btn登録, "入力されたデータをＤＢに登録します")
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.AxWebBrowser1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(896, 366)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "テスト表示"
        Me.TabPage3.Visible = False
        '
        'AxWebBrowser1
        '
        Me.AxWebBrowser1.ContainingControl = Me
        Me.AxWebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxWebBrowser1.Enabled = True
        Me.AxWebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.AxWebBrowser1.OcxState = CType(resources.GetObject("AxWebBrowser1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWebBrowser1.Size = New System.Drawing.Size(896, 366)
        Me.AxWebBrowser1.TabIndex = 0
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
        Me.StatusBar1.TabIndex = 168
        '
        'btnMoveFirst
        '
        Me.btnMoveFirst.BackColor = System.Drawing.Color.LightCyan
        Me.btnMoveFirst.Location = New System.Drawing.Point(8, 568)
        Me.btnMoveFirst.Name = "btnMoveFirst"
        Me.btnMoveFirst.Size = New System.Drawing.Size(40, 34)
        Me.btnMoveFirst.TabIndex = 1
        Me.btnMoveFirst.Text = "|<"
        Me.ToolTip1.SetToolTip(Me.btnMoveFirst, "先頭のデータに移動します")
        '
        'btn戻る
        '
        Me.btn戻る.BackColor = System.Drawing.Color.LightCyan
        Me.btn戻る.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn戻る.Location = New System.Drawing.Point(832, 568)
        Me.btn戻る.Name = "btn戻る"
        Me.btn戻る.Size = New System.Drawing.Size(80, 64)
        Me.btn戻る.TabIndex = 11
        Me.btn戻る.Text = "戻る"
        Me.ToolTip1.SetToolTip(Me.btn戻る, "元の画面に戻ります")
        '
        'btn削除
        '
        Me.btn削除.BackColor = System.Drawing.Color.LightCyan
        Me.btn削除.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn削除.Location = New System.Drawing.Point(336, 568)
        Me.btn削除.Name = "btn削除"
        Me.btn削除.Size = New System.Drawing.Size(80, 64)
        Me.btn削除.TabIndex = 7
        Me.btn削除.Text = "削除"
        Me.ToolTip1.SetToolTip(Me.btn削除, "選択された行のデータを削除します")
        '
        'btnOutput
        '
        Me.btnOutput.BackColor = System.Drawing.Color.LightCyan
        Me.btnOutput.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOutput.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOutput.Location = New System.Drawing.Point(496, 568)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(80, 64)
        Me.btnOutput.TabIndex = 9
        Me.btnOutput.Text = "エクスポート"
        Me.ToolTip1.SetToolTip(Me.btnOutput, "現在表示されているデータをファイルに出力します")
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmMondaiEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.ClientSize = New System.Drawing.Size(920, 661)
        Me.Controls.Add(Me.btnMoveLast)
        Me.Controls.Add(Me.btnMovePrev)
        Me.Controls.Add(Me.btnMoveFirst)
        Me.Controls.Add(Me.btnMoveNext)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btn新規追加)
        Me.Controls.Add(Me.btn選択)
        Me.Controls.Add(Me.btnクリア)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btn戻る)
        Me.Controls.Add(Me.btn削除)
        Me.Controls.Add(Me.btnOutput)
        Me.Controls.Add(Me.lblDataCount)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "frmMondaiEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "問題エディタ"
        CType(Me.dsnayutadb1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
