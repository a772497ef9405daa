<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
    Inherits System.Windows.Forms.Form

    'windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btnはい As System.Windows.Forms.Button
    Friend WithEvents btnいいえ As System.Windows.Forms.Button
    '注意: 以下のプロシージャは windows フォーム デザイナで必要です。
    '修正するには、windows フォーム デザイナを使用します。  
    'コード エディタを使わないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblMessage = New System.Windows.Forms.Label
        Me.btnはい = New System.Windows.Forms.Button
        Me.btnいいえ = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("MS UI Gothic", 20.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(16, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(352, 40)
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(16, 80)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(352, 24)
        Me.lblMessage.Text = "起動しますか？"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnはい
        '
        Me.btnはい.BackColor = System.Drawing.Color.LightCyan
        Me.btnはい.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnはい.Location = New System.Drawing.Point(104, 120)
        Me.btnはい.Name = "btnはい"
        Me.btnはい.Size = New System.Drawing.Size(80, 32)
        Me.btnはい.TabIndex = 0
        Me.btnはい.Text = "はい"
        '
        'btnいいえ
        '
        Me.btnいいえ.BackColor = System.Drawing.Color.LightCyan
        Me.btnいいえ.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnいいえ.Location = New System.Drawing.Point(200, 120)
        Me.btnいいえ.Name = "btnいいえ"
        Me.btnいいえ.Size = New System.Drawing.Size(80, 32)
        Me.btnいいえ.TabIndex = 1
        Me.btnいいえ.Text = "いいえ"
        '
        'frmSplash
        '
        Me.AcceptButton = Me.btnはい
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnいいえ
        Me.ClientSize = New System.Drawing.Size(384, 168)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.btnはい)
        Me.Controls.Add(Me.btnいいえ)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
