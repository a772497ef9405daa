'[name]       frmVerInfo
'[function]   バージョン情報（アセンブリの製品名とバージョン）
'[version]    1.0
Public Class frmVerInfo

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        lblProduct.Text = My.Application.Info.ProductName
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString()
    End Sub

End Class
