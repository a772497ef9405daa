<%@ Page Language="C#" AutoEventWireup="false" Inherits="sollera.bbs" %>
<html>
<head><meta http-equiv="Content-Type" content="text/html; charset=utf-8"><title>ＢＢＳ</title></head>
<body>
<form id="Form1" method="post" runat="server">
<asp:TextBox id="txtKensakuJouken" runat="server"></asp:TextBox>
<asp:Button id="btnKensaku" runat="server" Text="検索"></asp:Button>
<asp:HyperLink id="hlinkToukou" runat="server">新規投稿</asp:HyperLink>
<asp:HyperLink id="hlinkPrev" runat="server">前</asp:HyperLink>
<asp:HyperLink id="hlinkNext" runat="server">次</asp:HyperLink>
</form>
</body>
</html>
