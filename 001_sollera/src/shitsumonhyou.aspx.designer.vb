Option Strict On
Option Explicit On

Partial Public Class shitsumonhyou

    '''<summary>
    '''Form1 コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されたフィールド。
    '''変更するには、フィールドの宣言をデザイナ ファイルから code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents Form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''lblShitsumon_bangou コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されたフィールド。
    '''変更するには、フィールドの宣言をデザイナ ファイルから code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents lblShitsumon_bangou As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblShitsumon_naiyou コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されたフィールド。
    '''変更するには、フィールドの宣言をデザイナ ファイルから code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents lblShitsumon_naiyou As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblMessage コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されたフィールド。
    '''変更するには、フィールドの宣言をデザイナ ファイルから code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents lblMessage As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''btnKaitou コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されたフィールド。
    '''変更するには、フィールドの宣言をデザイナ ファイルから code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents btnKaitou As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''txtKaitou コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されたフィールド。
    '''変更するには、フィールドの宣言をデザイナ ファイルから code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents txtKaitou As Global.System.Web.UI.WebControls.TextBox
End Class
