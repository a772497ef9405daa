'[name]       frmKaitouhyou
'[function]   回答票テーブル管理（tbl_kaitouhyou）
'[version]    1.0
Public Class frmKaitouhyou
    Inherits frmTableEditor

    Public Sub New()
        ' The four key columns are passed as one comma-separated string.
        MyBase.New("tbl_kaitouhyou", "contents_code,seqno,shitsumon_bangou,touroku_nichiji")
    End Sub

End Class
