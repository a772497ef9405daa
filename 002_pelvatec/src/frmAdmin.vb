'[name]       frmAdmin
'[function]   管理者テーブル管理（tbl_admin）
'[version]    1.0
Public Class frmAdmin
    Inherits frmTableEditor

    Public Sub New()
        MyBase.New("tbl_admin", "kanrisya_code")
    End Sub

End Class
