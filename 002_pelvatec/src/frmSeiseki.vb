'[name]       frmSeiseki
'[function]   成績テーブル管理（tbl_seiseki）
'[version]    1.0
Public Class frmSeiseki
    Inherits frmTableEditor

    Public Sub New()
        MyBase.New("tbl_seiseki", "user_code,contents_code,seqno,mondai_bangou")
    End Sub

End Class
