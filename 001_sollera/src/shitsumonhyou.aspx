<%@ Page Language="C#" AutoEventWireup="false" Inherits="sollera.shitsumonhyou" %>
<html>
<head><meta http-equiv="Content-Type" content="text/html; charset=utf-8"><title>アンケート</title></head>
<body>
<form id="Form1" method="post" runat="server">
<p>質問 <asp:Label id="lblShitsumon_bangou" runat="server"></asp:Label></p>
<p><asp:Label id="lblShitsumon_naiyou" runat="server"></asp:Label></p>
<asp:TextBox id="txtKaitou" runat="server" TextMode="MultiLine" Rows="5" Columns="60"></asp:TextBox><br>
<asp:Button id="btnKaitou" runat="server" Text="回答"></asp:Button>
<asp:Label id="lblMessage" runat="server"></asp:Label>
</form>
</body>
</html>
