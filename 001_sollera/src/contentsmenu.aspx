<%@ Page Language="C#" AutoEventWireup="false" Inherits="sollera.contentsmenu" %>
<html>
<head><meta http-equiv="Content-Type" content="text/html; charset=utf-8"><title>メニュー</title></head>
<body>
<form id="Form1" method="post" runat="server">
<asp:PlaceHolder id="PlaceHolder1" runat="server"></asp:PlaceHolder>
</form>
</body>
</html>
