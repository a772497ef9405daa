' Shows one multiple-choice question from tbl_question in a frame and sends the picked answer on
' to testhantei.aspx. On first load, Page_Load reads contents_code, seqno and mondai_bangou from
' the query string. It asks GetMinimumMondaiBangou for the next number above the one given, then
' GetExistCount for how many rows share that number, then OutputNaiyou to pick one of those rows
' at random and fill the labels, image and five radio buttons. Each of these three opens its own
' DataBaseAccess and closes it in Finally. On postback only btnKaitou_Click runs, reading back the
' label values that view state kept from the first load.
Imports System.Web.UI.WebControls
Imports System.Configuration
Imports Npgsql
Imports NpgsqlTypes

Public Class test
    Inherits System.Web.UI.Page

#Region " Web フォーム デザイナが生成するコード "

    'この呼び出しは Web フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'メモ: 次のプレースホルダ宣言は Web フォーム デザイナで必要です。
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Postbacks skip all of this, so the question on screen stays the one loaded first,
        ' restored from view state.
        If Not IsPostBack Then      '初回のみ実行   2007.02.05
            'ここにユーザー コードを配置して、ページを初期化します。
            Dim contents_code As String = ""
            Dim mondai_bangou As Long
            Dim dataCount As Integer
            Dim p_seqno As Long = 0

            mondai_bangou = 0

            ' In VB an absent key compares equal to the empty string, so a missing or empty
            ' contents_code sends the parent window back to index.htm and stops the page.
            If Request.QueryString("contents_code") = "" Then
                RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
                Exit Sub
            Else
                contents_code = Request.QueryString("contents_code")
            End If
            ' Same rule for seqno; once present it must convert with CLng.
            If Request.QueryString("seqno") = "" Then
                RegisterStartupScript("go_main", "<script language='javascript'>parent.location.href='index.htm'</script>")
                Exit Sub
            Else
                p_seqno = CLng(Request.QueryString("seqno"))
            End If

            ' Looks up the next number strictly greater than the one passed, so 0 asks for the
            ' first question; with numbers 3, 5 and 8 stored, a request for 3 gives 5 and a
            ' request for 8 gives 0.
            mondai_bangou = GetMinimumMondaiBangou(contents_code, p_seqno, CLng(Request.QueryString("mondai_bangou")))

            ' Zero requested and nothing found means the set has no questions at all, so every
            ' top-level control is hidden and a message is written instead.
            If CDbl(Request.QueryString("mondai_bangou")) = 0.0# And mondai_bangou = 0 Then
                Dim i As Integer
                For i = 0 To Me.Controls.Count - 1
                    Me.Controls(i).Visible = False
                Next

                Response.Write("エラー：データがありません。問題データが登録されていません。<br>")

            Else
                ' When no next number was found, mondai_bangou is 0 here; with no rows stored
                ' under 0 the count is 0, and the branch below tells a finished run (nonzero
                ' request) from an empty set.
                dataCount = GetExistCount(contents_code, p_seqno, mondai_bangou)

                If dataCount = 0 Then
                    Dim i As Integer
                    For i = 0 To Me.Controls.Count - 1
                        Me.Controls(i).Visible = False
                    Next
                    If CDbl(Request.QueryString("mondai_bangou")) = 0.0# Then
                        Response.Write("エラー：データがありません。問題データが登録されていません。<br>")
                    Else
                        Response.Write("全問終了しました。<br>お疲れ様でした。")
                    End If
                Else
                    ' dataCount is passed on as the number of rows to choose among at random.
                    OutputNaiyou(contents_code, p_seqno, mondai_bangou, dataCount)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the smallest mondai_bangou above the given one for this contents_code and seqno, or
    ''' 0 when none exists or the query throws, since the empty Catch leaves the initial 0.
    ''' </summary>
    Function GetMinimumMondaiBangou(ByVal contents_code As String, ByVal seqno As Long, ByVal mondai_bangou As Long) As Long
        Dim dba As DataBaseAccess
        Dim d_mondai_bangou As Long

        Dim sql As String

        d_mondai_bangou = 0

        sql = ""

        dba = New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))

        sql += "SELECT mondai_bangou"
        sql += " FROM tbl_question"
        sql += " WHERE contents_code = @contents_code"
        sql += "   AND seqno         = @seqno"
        sql += "   AND mondai_bangou > @mondai_bangou"
        ' Ascending order together with LIMIT 1 is what makes the single row returned the minimum.
        sql += " ORDER BY contents_code, seqno, mondai_bangou"
        sql += " LIMIT 1"

        dba.Command.CommandText = sql
        dba.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = contents_code
        dba.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Numeric).Value = seqno
        dba.Command.Parameters.Add("@mondai_bangou", NpgsqlTypes.NpgsqlDbType.Unknown).Value = mondai_bangou

        Try
            dba.Connection.Open()
            dba.DataReader = dba.Command.ExecuteReader()
            If dba.DataReader.Read() Then
                d_mondai_bangou = CLng(dba.DataReader("mondai_bangou"))
            End If
        Catch ex As Exception
        Finally
            dba.Close()
        End Try

        Return d_mondai_bangou

    End Function

    ''' <summary>
    ''' Counts the tbl_question rows sharing one contents_code, seqno and mondai_bangou; all three
    ''' are fixed in WHERE, so GROUP BY yields at most one group, and no match or an exception gives
    ''' 0.
    ''' </summary>
    Function GetExistCount(ByVal contents_code As String, ByVal seqno As Long, ByVal mondai_bangou As Long) As Integer
        Dim dba As DataBaseAccess
        Dim sql As String

        Dim data_count As Integer

        data_count = 0
        sql = ""

        dba = New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))

        sql += "SELECT contents_code, seqno, mondai_bangou, count(*) AS data_count"
        sql += " FROM tbl_question"
        sql += " WHERE contents_code = @contents_code"
        sql += "   AND seqno         = @seqno"
        sql += "   AND mondai_bangou = @mondai_bangou"
        sql += " GROUP BY contents_code, seqno, mondai_bangou"
        sql += " LIMIT 1"

        dba.Command.CommandText = sql
        dba.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = contents_code
        dba.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Numeric).Value = seqno
        dba.Command.Parameters.Add("@mondai_bangou", NpgsqlTypes.NpgsqlDbType.Unknown).Value = mondai_bangou

        Try
            dba.Connection.Open()
            dba.DataReader = dba.Command.ExecuteReader()
            If dba.DataReader.Read() Then
                data_count = CInt(dba.DataReader("data_count"))
            End If
        Catch ex As Exception
        Finally
            dba.Close()
        End Try

        Return data_count

    End Function

    ''' <summary>
    ''' Loads one row for the question and fills the page; offset is the row count from
    ''' GetExistCount, not a row position.
    ''' </summary>
    Sub OutputNaiyou(ByVal contents_code As String, ByVal seqno As Long, ByVal mondai_bangou As Long, ByVal offset As Integer)
        Dim dba As DataBaseAccess
        Dim sql As String
        Dim selectNum As Integer
        Dim selectNum2 As Integer
        Dim isNum As Boolean

        Dim answerArray(5) As String
        Dim tmp As String

        isNum = True

        sql = ""

        dba = New DataBaseAccess(ConfigurationSettings.AppSettings("ConnectionString"))

        sql += "SELECT *"
        sql += " FROM tbl_question"
        sql += " WHERE contents_code = @contents_code"
        sql += "   AND seqno         = @seqno"
        sql += "   AND mondai_bangou = @mondai_bangou"
        sql += " ORDER BY contents_code ASC, seqno ASC, mondai_bangou ASC, mondai_seqno ASC"
        sql += " LIMIT 1"
        ' GetRandomValue(offset) minus one becomes the number of rows skipped, so which row is
        ' shown among those ordered by mondai_seqno varies per load; a value of 3 skips two rows
        ' and shows the third.
        sql += " OFFSET " & CStr(GetRandomValue(offset) - 1)

        dba.Command.CommandText = sql
        dba.Command.Parameters.Add("@contents_code", NpgsqlTypes.NpgsqlDbType.Varchar).Value = contents_code
        dba.Command.Parameters.Add("@seqno", NpgsqlTypes.NpgsqlDbType.Numeric).Value = seqno
        dba.Command.Parameters.Add("@mondai_bangou", NpgsqlTypes.NpgsqlDbType.Unknown).Value = mondai_bangou

        Try
            dba.Connection.Open()
            dba.DataReader = dba.Command.ExecuteReader()

            If dba.DataReader.Read() Then

                lblMondai_bangou.Text = Trim(dba.DataReader("mondai_bangou"))
                lblMondai_seqno.Text = Trim(dba.DataReader("mondai_seqno"))
                lblMondai_title.Text = Trim(dba.DataReader("mondai_title"))
                lblMondaibun.Text = Trim(dba.DataReader("mondaibun"))
                ' An empty url hides the image control rather than pointing it at nothing.
                If Trim(dba.DataReader("url")) = "" Then
                    imgUrl.Visible = False
                Else
                    imgUrl.ImageUrl = Trim(dba.DataReader("url"))
                End If

                ' The correct answer and four dummies share one array so they can be reordered
                ' together; the radio button text, not its position, is what later gets sent as
                ' the answer.
                answerArray(0) = Trim(dba.DataReader("seikai"))
                answerArray(1) = Trim(dba.DataReader("dummy1"))
                answerArray(2) = Trim(dba.DataReader("dummy2"))
                answerArray(3) = Trim(dba.DataReader("dummy3"))
                answerArray(4) = Trim(dba.DataReader("dummy4"))

                ' Numeric ordering applies only if all five values pass IsNumeric; a single
                ' non-numeric value switches to shuffling.
                For selectNum = 0 To 4
                    If Not IsNumeric(answerArray(selectNum)) Then
                        isNum = False
                        Exit For
                    End If
                Next

                ' Exchange sort into ascending order compared with CDbl, so "10" sorts after "9";
                ' for example 10, 2, 7, 5, 1 becomes 1, 2, 5, 7, 10, keeping the original strings.
                If isNum Then
                    For selectNum = 0 To 3
                        For selectNum2 = selectNum + 1 To 4
                            If (CDbl(answerArray(selectNum)) > CDbl(answerArray(selectNum2))) Then
                                tmp = answerArray(selectNum)
                                answerArray(selectNum) = answerArray(selectNum2)
                                answerArray(selectNum2) = tmp
                            End If
                        Next
                    Next
                Else
                    ' Each position is swapped with one chosen by GetRandomValue(5) minus one, so
                    ' the correct answer does not stay on the first button.
                    For selectNum = 0 To 4
                        selectNum2 = GetRandomValue(5) - 1
                        tmp = answerArray(selectNum)
                        answerArray(selectNum) = answerArray(selectNum2)
                        answerArray(selectNum2) = tmp
                    Next
                End If

                RadioButton1.Text = answerArray(0)
                RadioButton2.Text = answerArray(1)
                RadioButton3.Text = answerArray(2)
                RadioButton4.Text = answerArray(3)
                RadioButton5.Text = answerArray(4)

            Else
                Dim i As Integer
                For i = 0 To Me.Controls.Count - 1
                    Me.Controls(i).Visible = False
                Next
                Response.Write("該当データがＤＢにありません。")
            End If


        Catch ex As Exception
            ' Errors while reading are written into the page as the error number and description.
            Response.Write(Err.Number & ":" & Err.Description)
        Finally
            dba.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Sends the text of the first checked radio button, or an empty string if none is checked,
    ''' together with the question keys to testhantei.aspx in the parent's main frame.
    ''' </summary>
    Private Sub btnKaitou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKaitou.Click
        Dim kaitou As String

        kaitou = ""

        If RadioButton1.Checked Then
            kaitou = RadioButton1.Text
        ElseIf RadioButton2.Checked Then
            kaitou = RadioButton2.Text
        ElseIf RadioButton3.Checked Then
            kaitou = RadioButton3.Text
        ElseIf RadioButton4.Checked Then
            kaitou = RadioButton4.Text
        ElseIf RadioButton5.Checked Then
            kaitou = RadioButton5.Text
        End If

        ' contents_code and seqno come again from this page's query string, while mondai_bangou
        ' and mondai_seqno come from the labels that view state carried over from the first load.
        RegisterStartupScript("kaitou", "<script language='javascript'>parent.main.location.href='testhantei.aspx?contents_code=" + EncodeQueryValue(Request.QueryString("contents_code")) + "&seqno=" + EncodeQueryValue(Request.QueryString("seqno")) + "&mondai_bangou=" + EncodeQueryValue(lblMondai_bangou.Text) + "&mondai_seqno=" + EncodeQueryValue(lblMondai_seqno.Text) + "&kaitou=" + EncodeQueryValue(kaitou) + "'</script>")
    End Sub

    ''' <summary>
    ''' Makes a value fit both a query string and the single-quoted JavaScript string it is placed
    ''' in; Nothing becomes an empty string.
    ''' </summary>
    Private Function EncodeQueryValue(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        ' Server.UrlEncode leaves apostrophes unchanged, so they are turned into %27 so that none
        ' can end the script literal early; for example a'b c becomes a%27b+c.
        Return Server.UrlEncode(value).Replace("'", "%27")
    End Function
End Class
