<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContentsEditorHeader
    Inherits frmTableEditor

    Friend WithEvents btn内容編集 As System.Windows.Forms.Button
    Friend WithEvents btn検索 As System.Windows.Forms.Button
    '注意: 以下のプロシージャは windows フォーム デザイナで必要です。
    '修正するには、windows フォーム デザイナを使用します。  
    'コード エディタを使わないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btn内容編集 = New System.Windows.Forms.Button
        Me.btn検索 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btn内容編集
        '
        Me.btn内容編集.BackColor = System.Drawing.Color.LightCyan
        Me.btn内容編集.Location = New System.Drawing.Point(8, 396)
        Me.btn内容編集.Name = "btn内容編集"
        Me.btn内容編集.Size = New System.Drawing.Size(80, 64)
        Me.btn内容編集.TabIndex = 4
        Me.btn内容編集.Text = "内容編集"
        Me.ToolTip1.SetToolTip(Me.btn内容編集, "選択しているコンテンツのページを編集します")
        '
        'btn検索
        '
        Me.btn検索.BackColor = System.Drawing.Color.LightCyan
        Me.btn検索.Location = New System.Drawing.Point(92, 396)
        Me.btn検索.Name = "btn検索"
        Me.btn検索.Size = New System.Drawing.Size(80, 64)
        Me.btn検索.TabIndex = 5
        Me.btn検索.Text = "検索"
        Me.ToolTip1.SetToolTip(Me.btn検索, "コンテンツを検索して移動します")
        '
        'frmContentsEditorHeader
        '
        Me.Controls.Add(Me.btn内容編集)
        Me.Controls.Add(Me.btn検索)
        Me.Name = "frmContentsEditorHeader"
        Me.ResumeLayout(False)

    End Sub

End Class
