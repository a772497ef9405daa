<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTableEditor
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

    'windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Friend WithEvents grdResult As System.Windows.Forms.DataGrid
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btn登録更新 As System.Windows.Forms.Button
    Friend WithEvents btn削除 As System.Windows.Forms.Button
    Friend WithEvents btnキャンセル As System.Windows.Forms.Button
    Friend WithEvents grpPage As System.Windows.Forms.GroupBox
    Friend WithEvents txtContents_code As System.Windows.Forms.TextBox
    Friend WithEvents txtContents_name As System.Windows.Forms.TextBox
    Friend WithEvents txtCategory1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCategory2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCategory3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCopyright As System.Windows.Forms.TextBox
    Friend WithEvents txtNaiyo As System.Windows.Forms.TextBox
    Friend WithEvents txtSeqno As System.Windows.Forms.TextBox
    Friend WithEvents txtDContents_name As System.Windows.Forms.TextBox
    Friend WithEvents txtDNaiyo As System.Windows.Forms.TextBox
    '注意: 以下のプロシージャは windows フォーム デザイナで必要です。
    '修正するには、windows フォーム デザイナを使用します。  
    'コード エディタを使わないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdResult = New System.Windows.Forms.DataGrid
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.btn登録更新 = New System.Windows.Forms.Button
        Me.btn削除 = New System.Windows.Forms.Button
        Me.btnキャンセル = New System.Windows.Forms.Button
        Me.grpPage = New System.Windows.Forms.GroupBox
        Me.txtContents_code = New System.Windows.Forms.TextBox
        Me.txtContents_name = New System.Windows.Forms.TextBox
        Me.txtCategory1 = New System.Windows.Forms.TextBox
        Me.txtCategory2 = New System.Windows.Forms.TextBox
        Me.txtCategory3 = New System.Windows.Forms.TextBox
        Me.txtCopyright = New System.Windows.Forms.TextBox
        Me.txtNaiyo = New System.Windows.Forms.TextBox
        Me.txtSeqno = New System.Windows.Forms.TextBox
        Me.txtDContents_name = New System.Windows.Forms.TextBox
        Me.txtDNaiyo = New System.Windows.Forms.TextBox
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpPage
        '
        Me.grpPage.Location = New System.Drawing.Point(8, 4)
        Me.grpPage.Name = "grpPage"
        Me.grpPage.Size = New System.Drawing.Size(768, 72)
        Me.grpPage.TabStop = False
        Me.grpPage.Text = "ページ"
        Me.grpPage.Visible = False
        Me.grpPage.Controls.Add(Me.txtContents_code)
        '
        'txtContents_code
        '
        Me.txtContents_code.Location = New System.Drawing.Point(8, 18)
        Me.txtContents_code.Name = "txtContents_code"
        Me.txtContents_code.ReadOnly = True
        Me.txtContents_code.Size = New System.Drawing.Size(144, 19)
        Me.txtContents_code.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtContents_code, "コンテンツコード")
        Me.grpPage.Controls.Add(Me.txtContents_name)
        '
        'txtContents_name
        '
        Me.txtContents_name.Location = New System.Drawing.Point(160, 18)
        Me.txtContents_name.Name = "txtContents_name"
        Me.txtContents_name.ReadOnly = True
        Me.txtContents_name.Size = New System.Drawing.Size(144, 19)
        Me.txtContents_name.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtContents_name, "コンテンツ名")
        Me.grpPage.Controls.Add(Me.txtCategory1)
        '
        'txtCategory1
        '
        Me.txtCategory1.Location = New System.Drawing.Point(312, 18)
        Me.txtCategory1.Name = "txtCategory1"
        Me.txtCategory1.ReadOnly = True
        Me.txtCategory1.Size = New System.Drawing.Size(144, 19)
        Me.txtCategory1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtCategory1, "カテゴリ１")
        Me.grpPage.Controls.Add(Me.txtCategory2)
        '
        'txtCategory2
        '
        Me.txtCategory2.Location = New System.Drawing.Point(464, 18)
        Me.txtCategory2.Name = "txtCategory2"
        Me.txtCategory2.ReadOnly = True
        Me.txtCategory2.Size = New System.Drawing.Size(144, 19)
        Me.txtCategory2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtCategory2, "カテゴリ２")
        Me.grpPage.Controls.Add(Me.txtCategory3)
        '
        'txtCategory3
        '
        Me.txtCategory3.Location = New System.Drawing.Point(616, 18)
        Me.txtCategory3.Name = "txtCategory3"
        Me.txtCategory3.ReadOnly = True
        Me.txtCategory3.Size = New System.Drawing.Size(144, 19)
        Me.txtCategory3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtCategory3, "カテゴリ３")
        Me.grpPage.Controls.Add(Me.txtCopyright)
        '
        'txtCopyright
        '
        Me.txtCopyright.Location = New System.Drawing.Point(8, 44)
        Me.txtCopyright.Name = "txtCopyright"
        Me.txtCopyright.ReadOnly = True
        Me.txtCopyright.Size = New System.Drawing.Size(144, 19)
        Me.txtCopyright.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtCopyright, "著作権")
        Me.grpPage.Controls.Add(Me.txtNaiyo)
        '
        'txtNaiyo
        '
        Me.txtNaiyo.Location = New System.Drawing.Point(160, 44)
        Me.txtNaiyo.Name = "txtNaiyo"
        Me.txtNaiyo.ReadOnly = True
        Me.txtNaiyo.Size = New System.Drawing.Size(144, 19)
        Me.txtNaiyo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtNaiyo, "内容")
        Me.grpPage.Controls.Add(Me.txtSeqno)
        '
        'txtSeqno
        '
        Me.txtSeqno.Location = New System.Drawing.Point(312, 44)
        Me.txtSeqno.Name = "txtSeqno"
        Me.txtSeqno.ReadOnly = True
        Me.txtSeqno.Size = New System.Drawing.Size(144, 19)
        Me.txtSeqno.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtSeqno, "ページ番号")
        Me.grpPage.Controls.Add(Me.txtDContents_name)
        '
        'txtDContents_name
        '
        Me.txtDContents_name.Location = New System.Drawing.Point(464, 44)
        Me.txtDContents_name.Name = "txtDContents_name"
        Me.txtDContents_name.ReadOnly = True
        Me.txtDContents_name.Size = New System.Drawing.Size(144, 19)
        Me.txtDContents_name.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtDContents_name, "ページ名")
        Me.grpPage.Controls.Add(Me.txtDNaiyo)
        '
        'txtDNaiyo
        '
        Me.txtDNaiyo.Location = New System.Drawing.Point(616, 44)
        Me.txtDNaiyo.Name = "txtDNaiyo"
        Me.txtDNaiyo.ReadOnly = True
        Me.txtDNaiyo.Size = New System.Drawing.Size(144, 19)
        Me.txtDNaiyo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtDNaiyo, "ページ内容")
        '
        'grdResult
        '
        Me.grdResult.CaptionVisible = False
        Me.grdResult.DataMember = ""
        Me.grdResult.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdResult.Location = New System.Drawing.Point(8, 80)
        Me.grdResult.Name = "grdResult"
        Me.grdResult.Size = New System.Drawing.Size(768, 308)
        Me.grdResult.TabIndex = 0
        '
        'btn登録更新
        '
        Me.btn登録更新.BackColor = System.Drawing.Color.LightCyan
        Me.btn登録更新.Location = New System.Drawing.Point(528, 396)
        Me.btn登録更新.Name = "btn登録更新"
        Me.btn登録更新.Size = New System.Drawing.Size(80, 64)
        Me.btn登録更新.TabIndex = 1
        Me.btn登録更新.Text = "登録・更新"
        Me.ToolTip1.SetToolTip(Me.btn登録更新, "一覧の追加・変更・削除をデータベースに保存します")
        '
        'btn削除
        '
        Me.btn削除.BackColor = System.Drawing.Color.LightCyan
        Me.btn削除.Location = New System.Drawing.Point(612, 396)
        Me.btn削除.Name = "btn削除"
        Me.btn削除.Size = New System.Drawing.Size(80, 64)
        Me.btn削除.TabIndex = 2
        Me.btn削除.Text = "削除"
        Me.ToolTip1.SetToolTip(Me.btn削除, "選択している行を削除します")
        '
        'btnキャンセル
        '
        Me.btnキャンセル.BackColor = System.Drawing.Color.LightCyan
        Me.btnキャンセル.Location = New System.Drawing.Point(696, 396)
        Me.btnキャンセル.Name = "btnキャンセル"
        Me.btnキャンセル.Size = New System.Drawing.Size(80, 64)
        Me.btnキャンセル.TabIndex = 3
        Me.btnキャンセル.Text = "戻る"
        Me.ToolTip1.SetToolTip(Me.btnキャンセル, "元の画面に戻ります")
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 468)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(784, 22)
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        '
        'frmTableEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(784, 490)
        Me.Controls.Add(Me.grpPage)
        Me.Controls.Add(Me.grdResult)
        Me.Controls.Add(Me.btn登録更新)
        Me.Controls.Add(Me.btn削除)
        Me.Controls.Add(Me.btnキャンセル)
        Me.Controls.Add(Me.StatusBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmTableEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
