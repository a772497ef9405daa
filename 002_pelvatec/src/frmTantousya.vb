'[name]       frmTantousya
'[function]   担当者テーブル管理（tbl_tantousya）
'[version]    1.0
Public Class frmTantousya
    Inherits frmTableEditor

    Public Sub New()
        MyBase.New("tbl_tantousya", "tantousya_code")
    End Sub

End Class
