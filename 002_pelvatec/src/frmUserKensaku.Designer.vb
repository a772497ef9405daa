<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserKensaku
    Inherits System.Windows.Forms.Form

    'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn

    'windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents txtKensaku2 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents btnキャンセル As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DsNayutadb1 As pelvatec.dsNayutadb
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtKensaku1 As System.Windows.Forms.TextBox
    '注意: 以下のプロシージャは windows フォーム デザイナで必要です。
    '修正するには、windows フォーム デザイナを使用します。  
    'コード エディタを使わないでください。
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btn検索 As System.Windows.Forms.Button
    Friend WithEvents btnMoveLast As System.Windows.Forms.Button
    Friend WithEvents btnMoveNext As System.Windows.Forms.Button
    Friend WithEvents btnMoveFirst As System.Windows.Forms.Button
    Friend WithEvents btnMovePrev As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents btn選択 As System.Windows.Forms.Button
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnクリア As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblDataCount As System.Windows.Forms.Label
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents grdResult As ResultGrid
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnMoveFirst = New System.Windows.Forms.Button
        Me.btnクリア = New System.Windows.Forms.Button
        Me.btnMoveNext = New System.Windows.Forms.Button
        Me.btnキャンセル = New System.Windows.Forms.Button
        Me.btnMovePrev = New System.Windows.Forms.Button
        Me.btnMoveLast = New System.Windows.Forms.Button
        Me.btn選択 = New System.Windows.Forms.Button
        Me.txtKensaku1 = New System.Windows.Forms.TextBox
        Me.txtKensaku2 = New System.Windows.Forms.TextBox
        Me.btn検索 = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.grdResult = New ResultGrid
        Me.DsNayutadb1 = New pelvatec.dsNayutadb
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.lblDataCount = New System.Windows.Forms.Label
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsNayutadb1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnMoveFirst
        '
        Me.btnMoveFirst.BackColor = System.Drawing.Color.LightCyan
        Me.btnMoveFirst.Location = New System.Drawing.Point(8, 396)
        Me.btnMoveFirst.Name = "btnMoveFirst"
        Me.btnMoveFirst.Size = New System.Drawing.Size(40, 34)
        Me.btnMoveFirst.TabIndex = 100
        Me.btnMoveFirst.Text = "|<"
        Me.ToolTip1.SetToolTip(Me.btnMoveFirst, "先頭のデータに移動します")
        '
        'btnクリア
        '
        Me.btnクリア.BackColor = System.Drawing.Color.LightCyan
        Me.btnクリア.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnクリア.Location = New System.Drawing.Point(176, 396)
        Me.btnクリア.Name = "btnクリア"
        Me.btnクリア.Size = New System.Drawing.Size(80, 64)
        Me.btnクリア.TabIndex = 104
        Me.btnクリア.Text = "画面クリア"
        Me.ToolTip1.SetToolTip(Me.btnクリア, "画面の入力項目をクリアします")
        '
        'btnMoveNext
        '
        Me.btnMoveNext.BackColor = System.Drawing.Color.LightCyan
        Me.btnMoveNext.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMoveNext.Location = New System.Drawing.Point(88, 396)
        Me.btnMoveNext.Name = "btnMoveNext"
        Me.btnMoveNext.Size = New System.Drawing.Size(40, 34)
        Me.btnMoveNext.TabIndex = 102
        Me.btnMoveNext.Text = ">"
        Me.ToolTip1.SetToolTip(Me.btnMoveNext, "次のデータに移動します")
        '
        'btnキャンセル
        '
        Me.btnキャンセル.BackColor = System.Drawing.Color.LightCyan
        Me.btnキャンセル.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnキャンセル.Location = New System.Drawing.Point(696, 396)
        Me.btnキャンセル.Name = "btnキャンセル"
        Me.btnキャンセル.Size = New System.Drawing.Size(80, 64)
        Me.btnキャンセル.TabIndex = 106
        Me.btnキャンセル.Text = "戻る"
        Me.ToolTip1.SetToolTip(Me.btnキャンセル, "キャンセルして、元の画面に戻ります")
        '
        'btnMovePrev
        '
        Me.btnMovePrev.BackColor = System.Drawing.Color.LightCyan
        Me.btnMovePrev.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMovePrev.Location = New System.Drawing.Point(48, 396)
        Me.btnMovePrev.Name = "btnMovePrev"
        Me.btnMovePrev.Size = New System.Drawing.Size(40, 34)
        Me.btnMovePrev.TabIndex = 101
        Me.btnMovePrev.Text = "<"
        Me.ToolTip1.SetToolTip(Me.btnMovePrev, "ひとつ前のデータに移動します")
        '
        'btnMoveLast
        '
        Me.btnMoveLast.BackColor = System.Drawing.Color.LightCyan
        Me.btnMoveLast.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMoveLast.Location = New System.Drawing.Point(128, 396)
        Me.btnMoveLast.Name = "btnMoveLast"
        Me.btnMoveLast.Size = New System.Drawing.Size(40, 34)
        Me.btnMoveLast.TabIndex = 103
        Me.btnMoveLast.Text = ">|"
        Me.ToolTip1.SetToolTip(Me.btnMoveLast, "最後のデータに移動します")
        '
        'btn選択
        '
        Me.btn選択.BackColor = System.Drawing.Color.LightCyan
        Me.btn選択.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn選択.Location = New System.Drawing.Point(256, 396)
        Me.btn選択.Name = "btn選択"
        Me.btn選択.Size = New System.Drawing.Size(80, 64)
        Me.btn選択.TabIndex = 105
        Me.btn選択.Text = "選択"
        Me.ToolTip1.SetToolTip(Me.btn選択, "選択された行のデータを戻します")
        '
        'txtKensaku1
        '
        Me.txtKensaku1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKensaku1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKensaku1.Location = New System.Drawing.Point(128, 24)
        Me.txtKensaku1.MaxLength = 20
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
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel2.Width = 200
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Width = 600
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
        Me.grdResult.TabIndex = 109
        Me.grdResult.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdResult.TabStop = False
        '
        'DsNayutadb1
        '
        Me.DsNayutadb1.DataSetName = "dsNayutadb"
        Me.DsNayutadb1.Locale = New System.Globalization.CultureInfo("en-US")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridTableStyle1.DataGrid = Me.grdResult
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tbl_user"
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "ユーザコード"
        Me.DataGridTextBoxColumn1.MappingName = "user_code"
        Me.DataGridTextBoxColumn1.NullText = ""
        Me.DataGridTextBoxColumn1.Width = 75
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "ユーザ名"
        Me.DataGridTextBoxColumn2.MappingName = "user_name"
        Me.DataGridTextBoxColumn2.NullText = ""
        Me.DataGridTextBoxColumn2.Width = 200
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "よみがな"
        Me.DataGridTextBoxColumn3.MappingName = "yomigana"
        Me.DataGridTextBoxColumn3.NullText = ""
        Me.DataGridTextBoxColumn3.Width = 200
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "メール"
        Me.DataGridTextBoxColumn4.MappingName = "mail1"
        Me.DataGridTextBoxColumn4.NullText = ""
        Me.DataGridTextBoxColumn4.Width = 200
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "ＵＲＬ"
        Me.DataGridTextBoxColumn5.MappingName = "url1"
        Me.DataGridTextBoxColumn5.NullText = ""
        Me.DataGridTextBoxColumn5.Width = 200
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "ＴＥＬ"
        Me.DataGridTextBoxColumn6.MappingName = "tel1"
        Me.DataGridTextBoxColumn6.NullText = ""
        Me.DataGridTextBoxColumn6.Width = 200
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
        Me.GroupBox1.TabIndex = 99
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
        Me.Label1.Text = "ユーザコード"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "ユーザ名"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 471)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(784, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 107
        '
        'lblDataCount
        '
        Me.lblDataCount.BackColor = System.Drawing.SystemColors.Window
        Me.lblDataCount.Location = New System.Drawing.Point(8, 430)
        Me.lblDataCount.Name = "lblDataCount"
        Me.lblDataCount.Size = New System.Drawing.Size(160, 32)
        Me.lblDataCount.TabIndex = 108
        Me.lblDataCount.Text = "0 / 0"
        Me.lblDataCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmUserKensaku
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.ClientSize = New System.Drawing.Size(784, 493)
        Me.Controls.Add(Me.btnキャンセル)
        Me.Controls.Add(Me.btnMovePrev)
        Me.Controls.Add(Me.btnMoveLast)
        Me.Controls.Add(Me.btn選択)
        Me.Controls.Add(Me.grdResult)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.lblDataCount)
        Me.Controls.Add(Me.btnMoveFirst)
        Me.Controls.Add(Me.btnクリア)
        Me.Controls.Add(Me.btnMoveNext)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.Name = "frmUserKensaku"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ユーザ検索"
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsNayutadb1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
