<%@ Page Language="C#" AutoEventWireup="false" Inherits="sollera.testhantei" %>
<html>
<head><meta http-equiv="Content-Type" content="text/html; charset=utf-8"><title>判定</title></head>
<body>
<form id="Form1" method="post" runat="server">
</form>
</body>
</html>
