Partial Class frmContentsKensaku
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents txtKensaku2 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnキャンセル As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DsNayutadb1 As pelvatec.dsNayutadb
    Friend WithEvents DataGridTextBoxColumn7 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents txtKensaku1 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTextBoxColumn8 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents btn検索 As System.Windows.Forms.Button
    Friend WithEvents btnMoveLast As System.Windows.Forms.Button
    Friend WithEvents btnMoveNext As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents btnMoveFirst As System.Windows.Forms.Button
    Friend WithEvents btnMovePrev As System.Windows.Forms.Button
    Friend WithEvents btn選択 As System.Windows.Forms.Button
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnクリア As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblDataCount As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents grdResult As ResultGrid
    Friend WithEvents DataGridTextBoxColumn9 As System.Windows.Forms.DataGridTextBoxColumn
    'メモ: 以下のプロシージャは、Windows フォーム デザイナで必要です。
    '     デザイナで修正しないで下さい。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtKensaku1 = New System.Windows.Forms.TextBox
        Me.txtKensaku2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btn検索 = New System.Windows.Forms.Button
        Me.btnMoveFirst = New System.Windows.Forms.Button
        Me.btn選択 = New System.Windows.Forms.Button
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.btnMoveLast = New System.Windows.Forms.Button
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.btnMovePrev = New System.Windows.Forms.Button
        Me.grdResult = New ResultGrid
        Me.DsNayutadb1 = New pelvatec.dsNayutadb
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn9 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.btnキャンセル = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnMoveNext = New System.Windows.Forms.Button
        Me.btnクリア = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblDataCount = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsNayutadb1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtKensaku1)
        Me.GroupBox1.Controls.Add(Me.txtKensaku2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.btn検索)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(768, 88)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索条件"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(280, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "を含む"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(280, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "から始まる"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "コンテンツコード"
        '
        'txtKensaku1
        '
        Me.txtKensaku1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKensaku1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKensaku1.Location = New System.Drawing.Point(128, 24)
        Me.txtKensaku1.MaxLength = 10
        Me.txtKensaku1.Name = "txtKensaku1"
        Me.txtKensaku1.Size = New System.Drawing.Size(144, 22)
        Me.txtKensaku1.TabIndex = 0
        Me.txtKensaku1.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtKensaku1, "検索条件を入力して下さい")
        '
        'txtKensaku2
        '
        Me.txtKensaku2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKensaku2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtKensaku2.Location = New System.Drawing.Point(128, 48)
        Me.txtKensaku2.MaxLength = 100
        Me.txtKensaku2.Name = "txtKensaku2"
        Me.txtKensaku2.Size = New System.Drawing.Size(144, 22)
        Me.txtKensaku2.TabIndex = 1
        Me.txtKensaku2.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtKensaku2, "検索条件を入力して下さい")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "コンテンツ名"
        '
        'btn検索
        '
        Me.btn検索.BackColor = System.Drawing.Color.LightCyan
        Me.btn検索.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn検索.Location = New System.Drawing.Point(680, 16)
        Me.btn検索.Name = "btn検索"
        Me.btn検索.Size = New System.Drawing.Size(80, 64)
        Me.btn検索.TabIndex = 2
        Me.btn検索.Text = "検索実行"
        Me.ToolTip1.SetToolTip(Me.btn検索, "検索を開始します")
        '
        'btnMoveFirst
        '
        Me.btnMoveFirst.BackColor = System.Drawing.Color.LightCyan
        Me.btnMoveFirst.Location = New System.Drawing.Point(8, 396)
        Me.btnMoveFirst.Name = "btnMoveFirst"
        Me.btnMoveFirst.Size = New System.Drawing.Size(40, 34)
        Me.btnMoveFirst.TabIndex = 1
        Me.btnMoveFirst.Text = "|<"
        Me.ToolTip1.SetToolTip(Me.btnMoveFirst, "先頭のデータに移動します")
        '
        'btn選択
        '
        Me.btn選択.BackColor = System.Drawing.Color.LightCyan
        Me.btn選択.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn選択.Location = New System.Drawing.Point(256, 396)
        Me.btn選択.Name = "btn選択"
        Me.btn選択.Size = New System.Drawing.Size(80, 64)
        Me.btn選択.TabIndex = 6
        Me.btn選択.Text = "選択"
        Me.ToolTip1.SetToolTip(Me.btn選択, "選択された行のデータを戻します")
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Width = 600
        '
        'btnMoveLast
        '
        Me.btnMoveLast.BackColor = System.Drawing.Color.LightCyan
        Me.btnMoveLast.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMoveLast.Location = New System.Drawing.Point(128, 396)
        Me.btnMoveLast.Name = "btnMoveLast"
        Me.btnMoveLast.Size = New System.Drawing.Size(40, 34)
        Me.btnMoveLast.TabIndex = 4
        Me.btnMoveLast.Text = ">|"
        Me.ToolTip1.SetToolTip(Me.btnMoveLast, "最後のデータに移動します")
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel2.Width = 200
        '
        'btnMovePrev
        '
        Me.btnMovePrev.BackColor = System.Drawing.Color.LightCyan
        Me.btnMovePrev.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMovePrev.Location = New System.Drawing.Point(48, 396)
        Me.btnMovePrev.Name = "btnMovePrev"
        Me.btnMovePrev.Size = New System.Drawing.Size(40, 34)
        Me.btnMovePrev.TabIndex = 2
        Me.btnMovePrev.Text = "<"
        Me.ToolTip1.SetToolTip(Me.btnMovePrev, "ひとつ前のデータに移動します")
        '
        'grdResult
        '
        Me.grdResult.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdResult.CaptionVisible = False
        Me.grdResult.Enabled = False
        Me.grdResult.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdResult.Location = New System.Drawing.Point(8, 92)
        Me.grdResult.Name = "grdResult"
        Me.grdResult.ReadOnly = True
        Me.grdResult.Size = New System.Drawing.Size(768, 296)
        Me.grdResult.TabIndex = 65
        Me.grdResult.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.grdResult.TabStop = False
        '
        'DsNayutadb1
        '
        Me.DsNayutadb1.DataSetName = "dsNayutadb"
        Me.DsNayutadb1.Locale = New System.Globalization.CultureInfo("en-US")
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridTableStyle2.DataGrid = Me.grdResult
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn8, Me.DataGridTextBoxColumn9})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tbl_contents_header"
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "コンテンツコード"
        Me.DataGridTextBoxColumn4.MappingName = "contents_code"
        Me.DataGridTextBoxColumn4.NullText = ""
        Me.DataGridTextBoxColumn4.Width = 75
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "コンテンツ名"
        Me.DataGridTextBoxColumn5.MappingName = "contents_name"
        Me.DataGridTextBoxColumn5.NullText = ""
        Me.DataGridTextBoxColumn5.Width = 150
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "内容"
        Me.DataGridTextBoxColumn6.MappingName = "naiyo"
        Me.DataGridTextBoxColumn6.NullText = ""
        Me.DataGridTextBoxColumn6.Width = 200
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "カテゴリ１"
        Me.DataGridTextBoxColumn7.MappingName = "category1"
        Me.DataGridTextBoxColumn7.NullText = ""
        Me.DataGridTextBoxColumn7.Width = 75
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.HeaderText = "カテゴリ２"
        Me.DataGridTextBoxColumn8.MappingName = "category2"
        Me.DataGridTextBoxColumn8.NullText = ""
        Me.DataGridTextBoxColumn8.Width = 75
        '
        'DataGridTextBoxColumn9
        '
        Me.DataGridTextBoxColumn9.Format = ""
        Me.DataGridTextBoxColumn9.FormatInfo = Nothing
        Me.DataGridTextBoxColumn9.HeaderText = "カテゴリ３"
        Me.DataGridTextBoxColumn9.MappingName = "category3"
        Me.DataGridTextBoxColumn9.NullText = ""
        Me.DataGridTextBoxColumn9.Width = 75
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 471)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(784, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 63
        '
        'btnキャンセル
        '
        Me.btnキャンセル.BackColor = System.Drawing.Color.LightCyan
        Me.btnキャンセル.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnキャンセル.Location = New System.Drawing.Point(696, 396)
        Me.btnキャンセル.Name = "btnキャンセル"
        Me.btnキャンセル.Size = New System.Drawing.Size(80, 64)
        Me.btnキャンセル.TabIndex = 7
        Me.btnキャンセル.Text = "戻る"
        Me.ToolTip1.SetToolTip(Me.btnキャンセル, "キャンセルして、元の画面に戻ります")
        '
        'btnMoveNext
        '
        Me.btnMoveNext.BackColor = System.Drawing.Color.LightCyan
        Me.btnMoveNext.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMoveNext.Location = New System.Drawing.Point(88, 396)
        Me.btnMoveNext.Name = "btnMoveNext"
        Me.btnMoveNext.Size = New System.Drawing.Size(40, 34)
        Me.btnMoveNext.TabIndex = 3
        Me.btnMoveNext.Text = ">"
        Me.ToolTip1.SetToolTip(Me.btnMoveNext, "次のデータに移動します")
        '
        'btnクリア
        '
        Me.btnクリア.BackColor = System.Drawing.Color.LightCyan
        Me.btnクリア.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnクリア.Location = New System.Drawing.Point(176, 396)
        Me.btnクリア.Name = "btnクリア"
        Me.btnクリア.Size = New System.Drawing.Size(80, 64)
        Me.btnクリア.TabIndex = 5
        Me.btnクリア.Text = "画面クリア"
        Me.ToolTip1.SetToolTip(Me.btnクリア, "画面の入力項目をクリアします")
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'lblDataCount
        '
        Me.lblDataCount.BackColor = System.Drawing.SystemColors.Window
        Me.lblDataCount.Location = New System.Drawing.Point(8, 430)
        Me.lblDataCount.Name = "lblDataCount"
        Me.lblDataCount.Size = New System.Drawing.Size(160, 32)
        Me.lblDataCount.TabIndex = 64
        Me.lblDataCount.Text = "0 / 0"
        Me.lblDataCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmContentsKensaku
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.ClientSize = New System.Drawing.Size(784, 493)
        Me.Controls.Add(Me.btnMovePrev)
        Me.Controls.Add(Me.grdResult)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btnキャンセル)
        Me.Controls.Add(Me.btnMoveNext)
        Me.Controls.Add(Me.btnクリア)
        Me.Controls.Add(Me.lblDataCount)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnMoveFirst)
        Me.Controls.Add(Me.btn選択)
        Me.Controls.Add(Me.btnMoveLast)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "frmContentsKensaku"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "コンテンツ検索"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsNayutadb1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
