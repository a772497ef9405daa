<%@ Page Language="C#" AutoEventWireup="false" Inherits="sollera.usertourokunaiyouhenkou" %>
<html>
<head><meta http-equiv="Content-Type" content="text/html; charset=utf-8"><title>登録内容変更</title></head>
<body>
<form id="Form1" method="post" runat="server">
<h3><asp:Label id="Label19" runat="server">登録内容変更</asp:Label></h3>
<asp:Label id="lblDescription" runat="server">下記の項目を入力して下さい。</asp:Label>
<table>
<tr><td><asp:Label id="Label1" runat="server">ユーザコード</asp:Label></td><td><asp:TextBox id="txtUser_code" runat="server"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label2" runat="server">氏名</asp:Label></td><td><asp:TextBox id="txtUser_name" runat="server"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label15" runat="server">よみがな</asp:Label></td><td><asp:TextBox id="txtYomigana" runat="server"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label16" runat="server">変更前パスワード</asp:Label></td><td><asp:TextBox id="txtPassword_henkoumae" runat="server" TextMode="Password"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label3" runat="server">パスワード</asp:Label></td><td><asp:TextBox id="txtPassword" runat="server" TextMode="Password"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label4" runat="server">パスワード（確認）</asp:Label></td><td><asp:TextBox id="txtPassword_kakunin" runat="server" TextMode="Password"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label12" runat="server">メールアドレス</asp:Label></td><td><asp:TextBox id="txtMail1" runat="server"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label13" runat="server">メールアドレス（確認）</asp:Label></td><td><asp:TextBox id="txtMail1_kakunin" runat="server"></asp:TextBox></td></tr>
</table>
<asp:RequiredFieldValidator id="rfvUser_code" runat="server" ControlToValidate="txtUser_code" ErrorMessage="ユーザコードを入力して下さい。" Display="None" EnableClientScript="False"></asp:RequiredFieldValidator>
<asp:RequiredFieldValidator id="rfvUser_name" runat="server" ControlToValidate="txtUser_name" ErrorMessage="氏名を入力して下さい。" Display="None" EnableClientScript="False"></asp:RequiredFieldValidator>
<asp:RequiredFieldValidator id="rfvYomigana" runat="server" ControlToValidate="txtYomigana" ErrorMessage="よみがなを入力して下さい。" Display="None" EnableClientScript="False"></asp:RequiredFieldValidator>
<asp:RequiredFieldValidator id="rfvPassword_henkoumae" runat="server" ControlToValidate="txtPassword_henkoumae" ErrorMessage="変更前パスワードを入力して下さい。" Display="None" EnableClientScript="False"></asp:RequiredFieldValidator>
<asp:RequiredFieldValidator id="rfvPassword" runat="server" ControlToValidate="txtPassword" ErrorMessage="パスワードを入力して下さい。" Display="None" EnableClientScript="False"></asp:RequiredFieldValidator>
<asp:CustomValidator id="custvPassword" runat="server" ControlToValidate="txtPassword" ErrorMessage="パスワードは４文字以上で入力して下さい。" Display="None" EnableClientScript="False"></asp:CustomValidator>
<asp:CompareValidator id="compvPassword" runat="server" ControlToValidate="txtPassword_kakunin" ErrorMessage="パスワードと確認用パスワードが一致しません。" Display="None" EnableClientScript="False" ControlToCompare="txtPassword"></asp:CompareValidator>
<asp:CustomValidator id="custvUser_code" runat="server" ControlToValidate="txtUser_code" ErrorMessage="入力されたユーザコードは登録されていません" Display="None" EnableClientScript="False"></asp:CustomValidator>
<asp:RegularExpressionValidator id="revMail1" runat="server" ControlToValidate="txtMail1" ErrorMessage="メールアドレスの形式が正しくありません。" Display="None" EnableClientScript="False" ValidationExpression="\w+([-+.\']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*"></asp:RegularExpressionValidator>
<asp:CompareValidator id="compvMail1" runat="server" ControlToValidate="txtMail1_kakunin" ErrorMessage="メールアドレスと確認用メールアドレスが一致しません。" Display="None" EnableClientScript="False" ControlToCompare="txtMail1"></asp:CompareValidator>
<asp:ValidationSummary id="ValidationSummary1" runat="server"></asp:ValidationSummary>
<asp:Button id="btnTouroku" runat="server" Text="更新"></asp:Button>
<br><asp:Label id="lblMessage" runat="server"></asp:Label>
<br><asp:Label id="Label5" runat="server"><a href="index.htm">戻る</a></asp:Label>
<asp:Label id="Label6" runat="server"></asp:Label>
<asp:Label id="Label7" runat="server"></asp:Label>
<asp:Label id="Label14" runat="server"></asp:Label>
</form>
</body>
</html>
