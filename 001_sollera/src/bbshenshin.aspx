<%@ Page Language="C#" AutoEventWireup="false" Inherits="sollera.bbshenshin" %>
<html>
<head><meta http-equiv="Content-Type" content="text/html; charset=utf-8"><title>ＢＢＳ 返信</title></head>
<body>
<form id="Form1" method="post" runat="server">
<h3><asp:Label id="lblTitle" runat="server">ＢＢＳ 返信</asp:Label></h3>
<asp:Label id="lblDescription" runat="server">下記の項目を入力して返信して下さい。</asp:Label>
<table>
<tr><td><asp:Label id="Label1" runat="server">コンテンツコード</asp:Label></td><td><asp:TextBox id="txtContents_code" runat="server" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label2" runat="server">コンテンツ名</asp:Label></td><td><asp:TextBox id="txtContents_name" runat="server" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label7" runat="server">発言番号</asp:Label></td><td><asp:TextBox id="txtHatsugen_no" runat="server" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label8" runat="server">返信番号</asp:Label></td><td><asp:TextBox id="txtHenshin_no" runat="server" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label3" runat="server">ユーザコード</asp:Label></td><td><asp:TextBox id="txtUser_code" runat="server"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label4" runat="server">投稿者名</asp:Label></td><td><asp:TextBox id="txtUser_name" runat="server"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label5" runat="server">タイトル</asp:Label></td><td><asp:TextBox id="txtTitle" runat="server"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label6" runat="server">内容</asp:Label></td><td><asp:TextBox id="txtNaiyou" runat="server" TextMode="MultiLine" Rows="8" Columns="60"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label11" runat="server">パスワード</asp:Label></td><td><asp:TextBox id="txtPassword" runat="server" TextMode="Password"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label12" runat="server">パスワード（確認）</asp:Label></td><td><asp:TextBox id="txtPassword_kakunin" runat="server" TextMode="Password"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label13" runat="server">お知らせメール</asp:Label></td><td><asp:TextBox id="txtMail" runat="server"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label14" runat="server">お知らせメール（確認）</asp:Label></td><td><asp:TextBox id="txtMail_kakunin" runat="server"></asp:TextBox></td></tr>
</table>
<asp:RequiredFieldValidator id="rfvNaiyou" runat="server" ControlToValidate="txtNaiyou" ErrorMessage="内容を入力して下さい。" Display="None" EnableClientScript="False"></asp:RequiredFieldValidator>
<asp:RequiredFieldValidator id="rfvPassword" runat="server" ControlToValidate="txtPassword" ErrorMessage="パスワードを入力して下さい。" Display="None" EnableClientScript="False"></asp:RequiredFieldValidator>
<asp:CompareValidator id="compvPassword" runat="server" ControlToValidate="txtPassword_kakunin" ErrorMessage="パスワードと確認用パスワードが一致しません。" Display="None" EnableClientScript="False" ControlToCompare="txtPassword"></asp:CompareValidator>
<asp:RegularExpressionValidator id="revMail" runat="server" ControlToValidate="txtMail" ErrorMessage="メールアドレスの形式が正しくありません。" Display="None" EnableClientScript="False" ValidationExpression="\w+([-+.\']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*"></asp:RegularExpressionValidator>
<asp:CompareValidator id="compvMail" runat="server" ControlToValidate="txtMail_kakunin" ErrorMessage="メールアドレスと確認用メールアドレスが一致しません。" Display="None" EnableClientScript="False" ControlToCompare="txtMail"></asp:CompareValidator>
<asp:ValidationSummary id="ValidationSummary1" runat="server"></asp:ValidationSummary>
<asp:Button id="btnHenshinToukou" runat="server" Text="返信"></asp:Button>
<br><asp:Label id="lblMessage" runat="server"></asp:Label>
<asp:Label id="Label15" runat="server"></asp:Label>
</form>
</body>
</html>
