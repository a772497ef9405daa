'[name]       frmSplash
'[function]   起動画面（はい：起動、いいえ：終了）
'[version]    1.0
Public Class frmSplash

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        lblTitle.Text = My.Application.Info.ProductName
        Me.Text = My.Application.Info.ProductName
    End Sub

End Class
