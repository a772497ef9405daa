'[name]       frmBbsmail
'[function]   BBSメールテーブル管理（tbl_bbsmail）
'[version]    1.0
Public Class frmBbsmail
    Inherits frmTableEditor

    Public Sub New()
        MyBase.New("tbl_bbsmail", "contents_code,hatsugen_no,mail")
    End Sub

End Class
