'[name]       frmUser
'[function]   ユーザテーブル管理（tbl_user）
'[version]    1.0
Public Class frmUser
    Inherits frmTableEditor

    Public Sub New()
        MyBase.New("tbl_user", "user_code")
    End Sub

End Class
