Option Strict Off
Option Explicit On

Partial Public Class test

    '''<summary>
    '''lblMondai_bangou コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されます。
    '''変更するには、宣言を 'Web フォーム デザイナー' ファイルから
    '''code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents lblMondai_bangou As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblMondai_title コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されます。
    '''変更するには、宣言を 'Web フォーム デザイナー' ファイルから
    '''code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents lblMondai_title As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblMondaibun コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されます。
    '''変更するには、宣言を 'Web フォーム デザイナー' ファイルから
    '''code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents lblMondaibun As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''RadioButton1 コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されます。
    '''変更するには、宣言を 'Web フォーム デザイナー' ファイルから
    '''code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents RadioButton1 As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''RadioButton2 コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されます。
    '''変更するには、宣言を 'Web フォーム デザイナー' ファイルから
    '''code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents RadioButton2 As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''RadioButton3 コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されます。
    '''変更するには、宣言を 'Web フォーム デザイナー' ファイルから
    '''code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents RadioButton3 As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''RadioButton4 コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されます。
    '''変更するには、宣言を 'Web フォーム デザイナー' ファイルから
    '''code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents RadioButton4 As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''RadioButton5 コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されます。
    '''変更するには、宣言を 'Web フォーム デザイナー' ファイルから
    '''code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents RadioButton5 As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''btnKaitou コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されます。
    '''変更するには、宣言を 'Web フォーム デザイナー' ファイルから
    '''code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents btnKaitou As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''lblMessage コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されます。
    '''変更するには、宣言を 'Web フォーム デザイナー' ファイルから
    '''code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents lblMessage As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblMondai_seqno コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されます。
    '''変更するには、宣言を 'Web フォーム デザイナー' ファイルから
    '''code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents lblMondai_seqno As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label1 コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されます。
    '''変更するには、宣言を 'Web フォーム デザイナー' ファイルから
    '''code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''imgUrl コントロール。
    '''</summary>
    '''<remarks>
    '''自動生成されます。
    '''変更するには、宣言を 'Web フォーム デザイナー' ファイルから
    '''code-behind ファイルに移動します。
    '''</remarks>
    Protected WithEvents imgUrl As Global.System.Web.UI.WebControls.Image
End Class
