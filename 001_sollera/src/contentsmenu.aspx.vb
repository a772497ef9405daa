Imports System.Web.UI.WebControls
Imports Npgsql
Imports NpgsqlTypes

Public Class contentsmenu
    Inherits System.Web.UI.Page

#Region " Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Private designerPlaceholderDeclaration As System.Object
    Protected WithEvents PlaceHolder1 As System.Web.UI.WebControls.PlaceHolder
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: この呼び出しは、Web フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Adds one hyperlink per detail row of the contents in Session("contents_code") to
    ''' PlaceHolder1, in seqno order, with each link opening in the main frame.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '最初のロード時のみ実行
        If Me.IsPostBack Then Exit Sub

        Response.Write("コンテンツ詳細一覧<br><br>")

        'データベース接続文字列を定義する
        Dim dba As New DataBaseAccess(System.Configuration.ConfigurationSettings.AppSettings("ConnectionString"))

        Dim sSQL As String, iCount As Integer, hlContents As HyperLink

        'SQL作成
        sSQL = ""
        iCount = 0
        sSQL += "SELECT tbl_contents_detail.contents_code, tbl_contents_detail.seqno, tbl_contents_detail.url, tbl_contents_detail.contents_name, tbl_contents_detail.syurui"
        sSQL += " FROM tbl_contents_detail"
        ' The @contents_code placeholder is bound through Parameters below rather than
        ' concatenated into the SQL text.
        sSQL += " WHERE contents_code = @contents_code"
        sSQL += " ORDER BY tbl_contents_detail.seqno ASC"
        dba.Command.CommandText = sSQL

        dba.Command.Parameters.Add("@contents_code", NpgsqlDbType.Varchar).Value = Session("contents_code")

        Try
            dba.Connection.Open()
            dba.DataReader = dba.Command.ExecuteReader

            'リスト部分の出力
            While dba.DataReader.Read
                hlContents = New HyperLink
                ' IDs built from iCount give hl0, hl1 and so on, one per row, so the IDs stay
                ' distinct within the placeholder.
                PlaceHolder1.Controls.Add(hlContents)
                ' The trailing "<br>" in the link text places each link on its own line.
                hlContents.Text = dba.DataReader.Item("contents_name") & "<br>"
                hlContents.ID = "hl" & iCount
                hlContents.Target = "main"
                ' syurui selects the address. For example, a "test" row with code A01 and seqno 2
                ' gives "test.aspx?contents_code=A01&seqno=2&mondai_bangou=0", starting at
                ' question 0. "shitsumonhyou" works the same way, and "normal" or any other value
                ' uses the stored url.
                Select Case dba.DataReader.Item("syurui")
                    Case "normal"
                        hlContents.NavigateUrl = dba.DataReader.Item("url")
                    Case "test"
                        hlContents.NavigateUrl = "test.aspx?contents_code=" & dba.DataReader.Item("contents_code") & "&seqno=" & dba.DataReader.Item("seqno") & "&mondai_bangou=0"
                    Case "shitsumonhyou"
                        hlContents.NavigateUrl = "shitsumonhyou.aspx?contents_code=" & dba.DataReader.Item("contents_code") & "&seqno=" & dba.DataReader.Item("seqno") & "&shitsumon_bangou=0"
                    Case Else
                        hlContents.NavigateUrl = dba.DataReader.Item("url")
                End Select
                iCount = iCount + 1
            End While
        Catch ex As Exception
            Response.Write(Err.Number & ":" & Err.Description)
            Exit Sub
        Finally
            dba.Close()
        End Try
        If iCount <= 0 Then
            Response.Write("コンテンツが１件も登録されていません。")
        End If
    End Sub

End Class
