'[name]       frmBbs
'[function]   BBSテーブル管理（tbl_bbs）
'[version]    1.0
Public Class frmBbs
    Inherits frmTableEditor

    Public Sub New()
        MyBase.New("tbl_bbs", "contents_code,hatsugen_no,henshin_no")
    End Sub

End Class
