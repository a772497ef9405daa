Imports Npgsql

Public Class contentsichiran
    Inherits System.Web.UI.Page

#Region " Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: この呼び出しは、Web フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' On first load, writes an HTML table of every content header straight to the response. The
    ''' code and name cells each link to contentstemp.aspx with that row's contents code, person
    ''' code and url.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '最初のロード時のみ実行
        If Me.IsPostBack Then Exit Sub

        Response.Write("コンテンツ一覧<br><br>")

        'データベース接続文字列を定義する
        Dim dba As New DataBaseAccess(System.Configuration.ConfigurationSettings.AppSettings("ConnectionString"))

        Dim sSQL As String, iCount As Integer

        'SQL作成
        sSQL = ""
        iCount = 0
        sSQL += "SELECT tbl_contents_header.contents_code, tbl_contents_header.contents_name, tbl_contents_header.tantousya_code, tbl_tantousya.tantousya_name, tbl_contents_header.naiyo, tbl_contents_detail.url"
        sSQL += " FROM tbl_contents_header"
        ' The outer joins keep headers that have no matching person or no detail row; the missing
        ' columns come back as DBNull.
        sSQL += "  LEFT OUTER JOIN tbl_tantousya ON tbl_tantousya.tantousya_code = tbl_contents_header.tantousya_code"
        ' Only the detail row with seqno '1' supplies the url column.
        sSQL += "  LEFT OUTER JOIN tbl_contents_detail ON tbl_contents_detail.contents_code = tbl_contents_header.contents_code and tbl_contents_detail.seqno = '1'"
        sSQL += " ORDER BY tbl_contents_header.contents_code ASC"
        dba.Command.CommandText = sSQL

        Try
            dba.Connection.Open()
            dba.DataReader = dba.Command.ExecuteReader

            'リスト部分の出力
            Response.Write("<table border='1'><tr><th nowrap>コード</th><th nowrap>名称</th><th nowrap>担当者</th><th nowrap>内容</th></tr>")
            While dba.DataReader.Read
                Response.Write("<tr>")
                ' Appending "" turns a DBNull column into an empty string before Trim, so a header
                ' without a detail row produces "&url=".
                Response.Write("<TD NOWRAP><a href='contentstemp.aspx?contents_code=" & Trim(dba.DataReader.Item("contents_code") & "") & "&tantousya_code=" & Trim(dba.DataReader.Item("tantousya_code") & "") & "&url=" & Trim(dba.DataReader.Item("url") & "") & "'>" & Trim(dba.DataReader.Item("contents_code") & "") & "</a></TD>")
                Response.Write("<TD NOWRAP><a href='contentstemp.aspx?contents_code=" & Trim(dba.DataReader.Item("contents_code") & "") & "&tantousya_code=" & Trim(dba.DataReader.Item("tantousya_code") & "") & "&url=" & Trim(dba.DataReader.Item("url") & "") & "'>" & Trim(dba.DataReader.Item("contents_name") & "") & "</a></TD>")
                Response.Write("<TD NOWRAP>&nbsp;" & Trim(dba.DataReader.Item("tantousya_name") & "") & "</TD>")
                Response.Write("<TD NOWRAP>&nbsp;" & Trim(dba.DataReader.Item("naiyo") & "") & "</TD>")
                Response.Write("</tr>")
                ' iCount counts the rows written; the check after the Try uses it to choose the
                ' empty message.
                iCount = iCount + 1
            End While
            Response.Write("</table>")
        Catch ex As Exception
            Response.Write(Err.Number & ":" & Err.Description)
            Exit Sub
        Finally
            dba.Close()
        End Try
        ' The table header has already been written, so with zero rows the message appears below
        ' an empty table.
        If iCount <= 0 Then
            Response.Write("コンテンツが１件も登録されていません。")
        End If
    End Sub

End Class
