<%@ Page Language="C#" AutoEventWireup="false" Inherits="sollera.contentsheader" %>
<html>
<head><meta http-equiv="Content-Type" content="text/html; charset=utf-8"><title>ヘッダー</title></head>
<body>
<form id="Form1" method="post" runat="server">
<table>
<tr><td><asp:Label id="Label3" runat="server">コンテンツ</asp:Label></td>
<td><asp:Label id="lblContents_code" runat="server"></asp:Label> <asp:Label id="lblContents_name" runat="server"></asp:Label></td></tr>
<tr><td><asp:Label id="Label5" runat="server">担当者</asp:Label></td>
<td><asp:Label id="lblTantousya_code" runat="server"></asp:Label> <asp:Label id="lblTantousya_name" runat="server"></asp:Label></td></tr>
<tr><td><asp:Label id="Label2" runat="server">ユーザ</asp:Label></td>
<td><asp:Label id="lblUser_code" runat="server"></asp:Label> <asp:Label id="lblUser_name" runat="server"></asp:Label></td></tr>
</table>
<asp:HyperLink id="hlKamokuIchiran" runat="server" NavigateUrl="index.htm" Target="_top">コンテンツ一覧</asp:HyperLink>
<asp:HyperLink id="hlBBS" runat="server" Target="main">ＢＢＳ</asp:HyperLink>
<asp:HyperLink id="hlSeiseki" runat="server" Target="main">成績</asp:HyperLink>
<asp:HyperLink id="hlSeisekiSyousai" runat="server" Target="main">成績詳細</asp:HyperLink>
<asp:HyperLink id="hlBackHome" runat="server" NavigateUrl="index.htm" Target="_top">ホーム</asp:HyperLink>
<asp:LinkButton id="lbLogout" runat="server">ログアウト</asp:LinkButton>
</form>
</body>
</html>
