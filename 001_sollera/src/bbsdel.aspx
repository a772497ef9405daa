<%@ Page Language="C#" AutoEventWireup="false" Inherits="sollera.bbsdel" %>
<html>
<head><meta http-equiv="Content-Type" content="text/html; charset=utf-8"><title>ＢＢＳ 削除</title></head>
<body>
<form id="Form1" method="post" runat="server">
<h3><asp:Label id="lblTitle" runat="server">ＢＢＳ 削除</asp:Label></h3>
<asp:Label id="lblDescription" runat="server">削除する投稿のパスワードを入力して下さい。</asp:Label>
<table>
<tr><td><asp:Label id="Label1" runat="server">コンテンツコード</asp:Label></td><td><asp:TextBox id="txtContents_code" runat="server" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label2" runat="server">コンテンツ名</asp:Label></td><td><asp:TextBox id="txtContents_name" runat="server" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label7" runat="server">発言番号</asp:Label></td><td><asp:TextBox id="txtHatsugen_no" runat="server" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label8" runat="server">返信番号</asp:Label></td><td><asp:TextBox id="txtHenshin_no" runat="server" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label3" runat="server">ユーザコード</asp:Label></td><td><asp:TextBox id="txtUser_code" runat="server" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label4" runat="server">投稿者名</asp:Label></td><td><asp:TextBox id="txtUser_name" runat="server" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label5" runat="server">タイトル</asp:Label></td><td><asp:TextBox id="txtTitle" runat="server" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label6" runat="server">内容</asp:Label></td><td><asp:TextBox id="txtNaiyou" runat="server" TextMode="MultiLine" Rows="8" Columns="60" ReadOnly="True"></asp:TextBox></td></tr>
<tr><td><asp:Label id="Label11" runat="server">パスワード</asp:Label></td><td><asp:TextBox id="txtPassword" runat="server" TextMode="Password"></asp:TextBox></td></tr>
</table>
<asp:RequiredFieldValidator id="rfvPassword" runat="server" ControlToValidate="txtPassword" ErrorMessage="パスワードを入力して下さい。" Display="None" EnableClientScript="False"></asp:RequiredFieldValidator>
<asp:CustomValidator id="custvPassword" runat="server" ControlToValidate="txtPassword" ErrorMessage="パスワードが違います。" Display="None" EnableClientScript="False"></asp:CustomValidator>
<asp:ValidationSummary id="ValidationSummary1" runat="server"></asp:ValidationSummary>
<asp:Button id="btnSakujo" runat="server" Text="削除"></asp:Button>
<br><asp:Label id="lblMessage" runat="server"></asp:Label>
</form>
</body>
</html>
