'[name]       frmShitsumonhyou
'[function]   質問票編集（ページ単位）（tbl_shitsumonhyou）
'[version]    1.0
Public Class frmShitsumonhyou
    Inherits frmTableEditor

    Public Sub New()
        ' True limits the list and new rows to one page's contents code and seqno.
        MyBase.New("tbl_shitsumonhyou", "contents_code,seqno,shitsumon_bangou", True)
    End Sub

End Class
