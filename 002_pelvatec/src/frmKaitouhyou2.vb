'[name]       frmKaitouhyou2
'[function]   回答票管理（ページ単位）（tbl_kaitouhyou）
'[version]    1.0
Public Class frmKaitouhyou2
    Inherits frmTableEditor

    Public Sub New()
        ' Same table and keys as frmKaitouhyou, plus a third argument of True.
        MyBase.New("tbl_kaitouhyou", "contents_code,seqno,shitsumon_bangou,touroku_nichiji", True)
    End Sub

End Class
