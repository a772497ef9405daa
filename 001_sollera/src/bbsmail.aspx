<%@ Page Language="C#" AutoEventWireup="false" Inherits="sollera.bbsmail" %>
<html>
<head><meta http-equiv="Content-Type" content="text/html; charset=utf-8"><title>ＢＢＳ お知らせメール</title></head>
<body>
<form id="Form1" method="post" runat="server">
<h3><asp:Label id="lblTitle" runat="server">ＢＢＳ お知らせメール</asp:Label></h3>
<asp:Label id="lblDescription" runat="server">お知らせメールを受け取るアドレスとパスワードを入力して下さい。</asp:Label>
<table>
<tr><td><asp:Label id="Label1" runat="server">コンテンツコード</asp:Label></td><td><asp:TextBox id="txtContents_code" runat="server" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label2" runat="server">コンテンツ名</asp:Label></td><td><asp:TextBox id="txtContents_name" runat="server" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label7" runat="server">発言番号</asp:Label></td><td><asp:TextBox id="txtHatsugen_no" runat="server" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label5" runat="server">タイトル</asp:Label></td><td><asp:TextBox id="txtTitle" runat="server" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label11" runat="server">メールアドレス</asp:Label></td><td><asp:TextBox id="txtMail" runat="server"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label13" runat="server">メールアドレス（確認）</asp:Label></td><td><asp:TextBox id="txtMail_kakunin" runat="server"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label14" runat="server">パスワード</asp:Label></td><td><asp:TextBox id="txtPassword" runat="server" TextMode="Password"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label15" runat="server">パスワード（確認）</asp:Label></td><td><asp:TextBox id="txtPassword_kakunin" runat="server" TextMode="Password"></asp:TextBox></td></tr>
</table>
<asp:RequiredFieldValidator id="rfvMail" runat="server" ControlToValidate="txtMail" ErrorMessage="メールアドレスを入力して下さい。" Display="None" EnableClientScript="False"></asp:RequiredFieldValidator>
<asp:RegularExpressionValidator id="revMail" runat="server" ControlToValidate="txtMail" ErrorMessage="メールアドレスの形式が正しくありません。" Display="None" EnableClientScript="False" ValidationExpression="\w+([-+.\']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*"></asp:RegularExpressionValidator>
<asp:CompareValidator id="compvMail" runat="server" ControlToValidate="txtMail_kakunin" ErrorMessage="メールアドレスと確認用メールアドレスが一致しません。" Display="None" EnableClientScript="False" ControlToCompare="txtMail"></asp:CompareValidator>
<asp:RequiredFieldValidator id="rfvPassword" runat="server" ControlToValidate="txtPassword" ErrorMessage="パスワードを入力して下さい。" Display="None" EnableClientScript="False"></asp:RequiredFieldValidator>
<asp:CompareValidator id="compvPassword" runat="server" ControlToValidate="txtPassword_kakunin" ErrorMessage="パスワードと確認用パスワードが一致しません。" Display="None" EnableClientScript="False" ControlToCompare="txtPassword"></asp:CompareValidator>
<asp:CustomValidator id="custvPassword" runat="server" ControlToValidate="txtPassword" ErrorMessage="パスワードが違います。" Display="None" EnableClientScript="False"></asp:CustomValidator>
<asp:ValidationSummary id="ValidationSummary1" runat="server"></asp:ValidationSummary>
<asp:Button id="btnToukou" runat="server" Text="登録"></asp:Button>
<asp:Button id="btnKaijo" runat="server" Text="解除"></asp:Button>
<br><asp:Label id="lblMessage" runat="server"></asp:Label>
</form>
</body>
</html>
